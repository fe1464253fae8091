/*
 * Wraps any failure while writing a CSV file, keeping the original error's message.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator {
    class StreamWriterException : Exception {
        public StreamWriterException(string message) : base(message) {
        }
    }
}
