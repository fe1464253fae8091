/*
 * Abstract base for report elements, giving subclasses the platform newline.
 */
using System;

namespace Ixnovia.Report.Document
{
    public abstract class DocumentElement
    {
        protected readonly string _nl = Environment.NewLine;
    }
}
