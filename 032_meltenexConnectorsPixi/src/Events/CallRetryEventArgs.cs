/*
 * Event data for a retried call: it holds the exception that caused the retry and the retry
 * number, both set once in the constructor and only readable afterwards.
 */
using System;

namespace meltenex.Connectors.Pixi.Events
{
    public class CallRetryEventArgs : EventArgs
    {
        private Exception m_exception;
        private int m_retry_no;

        public Exception Exception { 
            get {
                return m_exception;
            }
        }


        public int RetryNo {
            get { return m_retry_no; }
        }

        public CallRetryEventArgs(Exception ex, int retry) {
            m_exception = ex;
            m_retry_no = retry;
        }
    }
}
