/*
 * Wraps a QBFC session manager to look up payment methods and a customer's preferred payment
 * method in the company file. Each public query follows the same steps: OpenConnection, then
 * OpenSession, then a one-request message set sent with DoRequests, then a read of the first
 * response and a call to CloseConnection. The lazily created manager and the two open flags carry
 * state between calls, so the open helpers skip any step already done. The private helpers swallow
 * exceptions and return a bool. The public methods signal failure with null, empty or short code
 * strings.
 */
using System;
using Interop.QBFC8;
using System.Data;
using System.Xml.Serialization;

namespace BRILAVAN.QBLayer
{
    public class QBFunctions
    {

        #region Variables

        /// <summary>
        /// Created by the first OpenConnection call and kept afterwards, because CloseConnection
        /// closes its connection without discarding it.
        /// </summary>
        private QBSessionManager mSessionManager = null;
        /// <summary>
        /// Set only after OpenConnection succeeds. CloseConnection resets it to false, so a later
        /// call reopens.
        /// </summary>
        private bool mIsConnectionOpened = false;
        /// <summary>
        /// Set once BeginSession succeeds and cleared by CloseConnection, which ends the session
        /// before closing.
        /// </summary>
        private bool mIsSessionBegined = false;

        #endregion

        /// <summary>
        /// Returns true whenever the connection is open, whether just opened or already open. If
        /// the constructor or OpenConnection throws, the flag stays false and the method returns
        /// false.
        /// </summary>
        private bool OpenConnection(string pApplicationName)
        {
            bool isConnectionOpened = false;
            try
            {
                if (mSessionManager == null)
                    mSessionManager = new QBSessionManager();
                if (!mIsConnectionOpened)
                {
                    mSessionManager.OpenConnection("", pApplicationName);
                    mIsConnectionOpened = true;
                }
                if (mIsConnectionOpened)
                    isConnectionOpened = true;
            }
            catch (Exception ex)
            {
                isConnectionOpened = false;
            }

            return isConnectionOpened;
        }
        /// <summary>
        /// Returns false without trying when there is no manager or no open connection. Otherwise
        /// it begins at most one session per connection, using an empty path and the omDontCare
        /// open mode.
        /// </summary>
        private bool OpenSession(string QBFilePath)
        {
            bool isSessionBegined = false;
            try
            {
                if (mSessionManager == null)
                    return false;
                if (!mIsConnectionOpened)
                    return false;
                if (!mIsSessionBegined)
                {
                    mSessionManager.BeginSession("", ENOpenMode.omDontCare);
                    mIsSessionBegined = true;
                }

                if (mIsSessionBegined)
                    isSessionBegined = true;
            }
            catch (Exception ex)
            {
                isSessionBegined = false;
            }

            return isSessionBegined;
        }

        /// <summary>
        /// Returns false when there is no manager or when EndSession throws.
        /// </summary>
        private bool CloseSession()
        {
            bool sessionClosed = false;
            try
            {
                if (mSessionManager != null)
                {
                    mSessionManager.EndSession();
                    sessionClosed = true;
                }
            }
            catch (Exception ex)
            {
                sessionClosed = false;
            }

            return sessionClosed;
        }

        private bool CloseConnection()
        {
            bool connectionClosed = false;
            try
            {
                //Close the qb connection
                if (mSessionManager != null)
                {
                    // The session is ended before the connection closes, and the flag check skips
                    // EndSession when no session was begun.
                    if (mIsSessionBegined)
                        mSessionManager.EndSession();
                    // If EndSession or CloseConnection throws, the catch returns false and any
                    // flag not yet reached keeps its old value.
                    mIsSessionBegined = false;
                    mSessionManager.CloseConnection();
                    mIsConnectionOpened = false;
                    connectionClosed = true;
                }
            }
            catch (Exception ex)
            {
                connectionClosed = false;
            }
            return connectionClosed;
        }

        /// <summary>
        /// Returns the type of the payment method of that name, else of the last matching one, with
        /// its "pmt" prefix removed.
        /// Codes "1" to "3" mark an empty response set, an empty response list or an error status,
        /// and "4" a failed cast. These can be confused with a real type name.
        /// </summary>
        public string GetPaymentMethod(string PaymentMethod)
        {
            //Payment method
            string paymentMethodName = string.Empty;

            try
            {
                //open Qb connection
                this.OpenConnection("BrilaVan Merchant Edition SP");
                this.OpenSession("");

                // Builds a request for the US edition at spec version 5.0, and roeStop halts the
                // set at the first failing request.
                IMsgSetRequest requestMsgSet = mSessionManager.CreateMsgSetRequest("US", 5, 0);
                requestMsgSet.Attributes.OnError = ENRqOnError.roeStop;

                IPaymentMethodQuery paymentMethodQueryRq = requestMsgSet.AppendPaymentMethodQueryRq();
                paymentMethodQueryRq.ORPaymentMethodListQuery.PaymentMethodListFilter.ORNameFilter.NameFilter.Name.SetValue(PaymentMethod);
                // mcContains matches substrings, so "Card" can return several methods. The loop
                // stops at an exact name match, else keeps the last one's type.
                paymentMethodQueryRq.ORPaymentMethodListQuery.PaymentMethodListFilter.ORNameFilter.NameFilter.MatchCriterion.SetValue(ENMatchCriterion.mcContains);
                IMsgSetResponse responseMsgSet = null;
                //do request
                responseMsgSet = mSessionManager.DoRequests(requestMsgSet);
                // Every early return here skips CloseConnection, so the connection and session
                // stay open and the flags make the next call reuse them.
                if (responseMsgSet == null) return "1";

                IResponseList responseList = responseMsgSet.ResponseList;
                if (responseList == null) return "2";

                // Only one request was appended, so its answer is at index 0.
                IResponse response = responseList.GetAt(0);
                // Only a negative status code gives "3". Any other code continues, and a null
                // Detail falls through to an empty string.
                if (response.StatusCode < 0) return "3";

                if (response.Detail != null)
                {
                    // This type check guards the cast, so a Detail of another response type leaves
                    // the name empty.
                    ENResponseType responsetype = (ENResponseType)response.Type.GetValue();

                    if (responsetype == ENResponseType.rtPaymentMethodQueryRs)
                    {
                        IPaymentMethodRetList payMethodRet = (IPaymentMethodRetList)response.Detail;
                        if (payMethodRet == null) return "4";

                        for (int i = 0; i < payMethodRet.Count; i++)
                        {

                            IPaymentMethodRet PMT = payMethodRet.GetAt(i);

                            if (PMT.PaymentMethodType != null)
                            {
                                // Example: searching "Card" with no method named exactly "Card"
                                // returns the type of the last typed match, such as "CreditCard"
                                // from pmtCreditCard. Replace removes every "pmt" in the text, not
                                // only a leading one.
                                paymentMethodName = PMT.PaymentMethodType.GetValue().ToString().Replace("pmt", string.Empty);
                                if (PMT.Name != null && string.Equals(PMT.Name.GetValue(), PaymentMethod, StringComparison.OrdinalIgnoreCase))
                                    break;
                            }

                        }

                    }
                }

                this.CloseConnection();
            }
            catch (Exception e)
            {
                // On an exception the name found so far is returned, which may be empty or a type
                // from an earlier loop pass.
                this.CloseConnection();
                return paymentMethodName;
            }

            return paymentMethodName;
        }

        /// <summary>
        /// Returns the unfiltered payment method list, or null on any failure, including a null
        /// Detail, another response type or an exception. On success it returns before
        /// CloseConnection, so the connection and session stay open for the next call.
        /// </summary>
        public IPaymentMethodRetList GetPaymentMethod2()
        {

            //Payment method

            try
            {
                //open QB connection
                this.OpenConnection("BrilaVan Merchant Edition SP");
                this.OpenSession("");

                IMsgSetRequest requestMsgSet = mSessionManager.CreateMsgSetRequest("US", 5, 0);
                requestMsgSet.Attributes.OnError = ENRqOnError.roeStop;

                IPaymentMethodQuery paymentMethodQueryRq = requestMsgSet.AppendPaymentMethodQueryRq();
                IMsgSetResponse responseMsgSet = null;
                //do request
                responseMsgSet = mSessionManager.DoRequests(requestMsgSet);
                if (responseMsgSet == null) return null;

                IResponseList responseList = responseMsgSet.ResponseList;
                if (responseList == null) return null;

                IResponse response = responseList.GetAt(0);
                if (response.StatusCode < 0) return null;

                if (response.Detail != null)
                {
                    ENResponseType responsetype = (ENResponseType)response.Type.GetValue();

                    if (responsetype == ENResponseType.rtPaymentMethodQueryRs)
                    {
                        IPaymentMethodRetList payMethodRet = (IPaymentMethodRetList)response.Detail;
                        if (payMethodRet == null) return null;


                        return payMethodRet;
                    }
                }

                this.CloseConnection();
            }
            catch (Exception e)
            {
                this.CloseConnection();
                return null;
            }


            return null;

        }


        /// <summary>
        /// Returns the full name on the preferred payment method reference of the first customer
        /// whose name contains CustomerName. It gives null for a missing response set or list or a
        /// negative status, and an empty string for no preferred method, a null Detail or an
        /// exception.
        /// </summary>
        public string GetPreferredPaymentMethod(string CustomerName)
        {
            string paymentMethodName = string.Empty;


            try
            {
                //open Qb connection
                this.OpenConnection("BrilaVan Merchant Edition SP");
                this.OpenSession("");


                IMsgSetRequest requestMsgSet = mSessionManager.CreateMsgSetRequest("US", 5, 0);
                requestMsgSet.Attributes.OnError = ENRqOnError.roeStop;

                ICustomerQuery customerQueryRq = requestMsgSet.AppendCustomerQueryRq();


                customerQueryRq.ORCustomerListQuery.CustomerListFilter.ORNameFilter.NameFilter.Name.SetValue(CustomerName);
                // With mcContains, "Lee" also matches "Ashlee", and only the first returned
                // customer is read, so a short name can select a different customer.
                customerQueryRq.ORCustomerListQuery.CustomerListFilter.ORNameFilter.NameFilter.MatchCriterion.SetValue(ENMatchCriterion.mcContains);


                IMsgSetResponse responseMsgSet = null;

                //do request
                responseMsgSet = mSessionManager.DoRequests(requestMsgSet);

                if (responseMsgSet == null) return null;

                IResponseList responseList = responseMsgSet.ResponseList;

                if (responseList == null) return null;

                IResponse response = responseList.GetAt(0);

                if (response.StatusCode < 0) return null;

                if (response.Detail != null)
                {
                    ENResponseType responsetype = (ENResponseType)response.Type.GetValue();

                    if (responsetype == ENResponseType.rtCustomerQueryRs)
                    {
                        ICustomerRetList customerRet = (ICustomerRetList)response.Detail;
                        if (customerRet == null) return "";

                        ICustomerRet custom = customerRet.GetAt(0);


                        // These null checks leave the result empty when the customer has no
                        // preferred method or its reference has no full name.
                        if (custom.PreferredPaymentMethodRef != null)
                        {
                            if (custom.PreferredPaymentMethodRef.FullName != null)
                            {
                                paymentMethodName = custom.PreferredPaymentMethodRef.FullName.GetValue().ToString();
                            }
                        }


                    }
                }

                this.CloseConnection();
            }
            catch (Exception e)
            {
                this.CloseConnection();
                return paymentMethodName;
            }

            return paymentMethodName;
        }




    }

}
