/*
 * Holds the JSON file's shape: a list of T items plus a creation date, a version and an integer
 * type code.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Model.Countries.Data
{
    public class RemoteDataContainer<T>
    {
        public DateTime CreationDate { get; set; }
        public List<T> RemoteDataItems { get; set; }
        public int RemoteDataType { get; set; }
        public string Version { get; set; }
    }
}
