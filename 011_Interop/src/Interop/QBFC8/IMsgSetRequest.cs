/*
 * Builds a request message set. Each Append...Rq call adds one request of that kind to the set and
 * returns its request object for the caller to fill in. ToXMLString renders the whole set as XML
 * text once the requests are filled in.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("1BBCD071-ECF6-4F1A-9ED0-FEA8598B9EB3")]
  public interface IMsgSetRequest
  {
    /// <summary>
    /// ToXMLString returns a BSTR, which is marshaled back as a managed string.
    /// </summary>
    [DispId(3)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    string ToXMLString();

    [DispId(202)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    IHostQuery AppendHostQueryRq();

    // Added by the stand-in (stubs/QuickBooks): members that the add-on calls.
    IAttributes Attributes { get; }
    /// <summary>
    /// These members carry no DispId or InternalCall attribute. On a ComImport interface they still
    /// take vtable slots in declaration order after AppendHostQueryRq and Attributes. Inserting or
    /// reordering any of them therefore shifts the slot of every member after it.
    /// </summary>
    ICompanyQuery AppendCompanyQueryRq();
    ICustomerQuery AppendCustomerQueryRq();
    ICustomerMod AppendCustomerModRq();
    IPaymentMethodQuery AppendPaymentMethodQueryRq();
    IPaymentMethodAdd AppendPaymentMethodAddRq();
    IInvoiceQuery AppendInvoiceQueryRq();
    IInvoiceMod AppendInvoiceModRq();
    ISalesReceiptQuery AppendSalesReceiptQueryRq();
    ISalesReceiptMod AppendSalesReceiptModRq();
    IReceivePaymentQuery AppendReceivePaymentQueryRq();
    IReceivePaymentMod AppendReceivePaymentModRq();
    IReceivePaymentToDepositQuery AppendReceivePaymentToDepositQueryRq();
    ITransactionQuery AppendTransactionQueryRq();
    IDataExtMod AppendDataExtModRq();
    IDataExtDefDel AppendDataExtDefDelRq();
    IDepositAdd AppendDepositAddRq();
    ITxnDel AppendTxnDelRq();
    ITxnVoid AppendTxnVoidRq();
    ICreditMemoQuery AppendCreditMemoQueryRq();
    ICreditMemoMod AppendCreditMemoModRq();
    IAccountQuery AppendAccountQueryRq();
    IReceivePaymentAdd AppendReceivePaymentAddRq();
    IARRefundCreditCardAdd AppendARRefundCreditCardAddRq();
  }
}
