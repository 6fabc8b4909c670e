/*
 * Looks up a payment method's type by name through QBFC, following the same open, request and
 * close sequence as QBFunctions but with its own manager and flags. Its request uses spec version
 * 8.0, and early failures return null instead of code strings. CloseConnection closes the
 * connection without first calling EndSession.
 */
using System;
using Interop.QBFC8;
using System.Data;
using System.Xml.Serialization;

namespace BRILAVAN.QBLayer
{
    public class QBFunctionsPaymentMethod
    {

        #region Variables

        /// <summary>
        /// Created by the first OpenConnection call and kept after CloseConnection for reuse.
        /// </summary>
        private QBSessionManager mSessionManager = null;
        /// <summary>
        /// While true, OpenConnection skips reopening and OpenSession is allowed to begin a
        /// session.
        /// </summary>
        private bool mIsConnectionOpened = false;
        /// <summary>
        /// Set once BeginSession succeeds and cleared only by CloseConnection.
        /// </summary>
        private bool mIsSessionBegined = false;

        #endregion

        /// <summary>
        /// Returns true whenever the connection is open, whether just opened or already open, and
        /// false if opening throws.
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
        /// Returns false when there is no manager or open connection; otherwise it begins at most
        /// one session per connection.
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
                    // The flags are cleared only when this call does not throw, so a failed close
                    // leaves them set and the next open skips reconnecting.
                    mSessionManager.CloseConnection();
                    mIsSessionBegined = false;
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

        public string GetPaymentMethodNew(string PaymentMethod)
            {
                //Payment method
                string paymentMethodName = string.Empty;

                try
                {
                    //open Qb connection
                    this.OpenConnection("BrilaVan Merchant Edition SP");
                    this.OpenSession("");

                    // Requests the US edition at spec version 8.0 and stops the set at its first
                    // error.
                    IMsgSetRequest requestMsgSet = mSessionManager.CreateMsgSetRequest("US", 8, 0);
                    requestMsgSet.Attributes.OnError = ENRqOnError.roeStop;

                    IPaymentMethodQuery paymentMethodQueryRq = requestMsgSet.AppendPaymentMethodQueryRq();
                    paymentMethodQueryRq.ORPaymentMethodListQuery.PaymentMethodListFilter.ORNameFilter.NameFilter.Name.SetValue(PaymentMethod);
                    // Substring match. If several methods match, an exact name match wins, else the last one's type.
                    paymentMethodQueryRq.ORPaymentMethodListQuery.PaymentMethodListFilter.ORNameFilter.NameFilter.MatchCriterion.SetValue(ENMatchCriterion.mcContains);
                    IMsgSetResponse responseMsgSet = null;
                    //do request
                    responseMsgSet = mSessionManager.DoRequests(requestMsgSet);
                    // These null returns skip CloseConnection, so the connection and session stay
                    // open for the next call.
                    if (responseMsgSet == null) return null;

                    IResponseList responseList = responseMsgSet.ResponseList;
                    if (responseList == null) return null;

                    IResponse response = responseList.GetAt(0);
                    // Only a negative status code returns null. Other codes continue, and a null
                    // Detail gives an empty string.
                    if (response.StatusCode < 0) return null;

                    if (response.Detail != null)
                    {
                        ENResponseType responsetype = (ENResponseType)response.Type.GetValue();

                        if (responsetype == ENResponseType.rtPaymentMethodQueryRs)
                        {
                            IPaymentMethodRetList payMethodRet = (IPaymentMethodRetList)response.Detail;
                            if (payMethodRet == null) return null;

                            for (int i = 0; i < payMethodRet.Count; i++)
                            {

                                IPaymentMethodRet PMT = payMethodRet.GetAt(i);

                                if (PMT.PaymentMethodType != null)
                                {
                                    // Example: searching "visa" finds a method named "Visa" of
                                    // type pmtCreditCard, gives "CreditCard" and stops the loop,
                                    // because the name comparison ignores case.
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
                    // On an exception the name found before the failure is returned, which may be
                    // empty.
                    this.CloseConnection();
                    return paymentMethodName;
                }

                return paymentMethodName;
            }
    }

}
