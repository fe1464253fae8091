/*
 * Exception types for the connector. All but the namespace exception carry only the default
 * message; that one appends the namespaces it was given to the default message.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace meltenex.Connectors.Pixi.Exceptions
{
    [Serializable]
    public class ActionDoesNotExistException : Exception
    {
        public ActionDoesNotExistException() : base() { }
    }

    [Serializable]
    public class InvalidCredentialsException : Exception
    {
        public InvalidCredentialsException() : base() { }
    }

    [Serializable]
    public class InvalidEndpointException : Exception
    {
        public InvalidEndpointException() : base() { }
    }

    [Serializable]
    public class InvalidNamespaceException : Exception
    {
        private List<string> found_namespaces;

        public InvalidNamespaceException() : base() { }

        public InvalidNamespaceException(List<string> found_namespaces) : this() {
            this.found_namespaces = found_namespaces;
        }

        public override string Message
        {
            get
            {
                // Joins the found namespaces with ", ", so ["a","b"] ends the text with
                // "found:\na, b". Without a list the field is null, the join runs over an empty
                // list, and the text ends after the colon and newline.
                return base.Message + "\n\nThe following namespace(s) have been found:\n"+ String.Join(", ",found_namespaces ?? new List<string>());
            }
        }

    }

    [Serializable]
    public class InvalidRequestException : Exception
    {
        public InvalidRequestException() : base() { }
    }
}
