/*
 * Generic envelope for one remote data set, pairing a list of items of type T with its creation
 * date, integer type code and version.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Model.RemoteData
{
    public class IxnoviaCSRemoteDataContainer<T>
    {
        public IxnoviaCSRemoteDataContainer() { }
        public DateTime CreationDate { get; set; }
        public List<T> RemoteDataItems { get; set; }
        public int RemoteDataType { get; set; }
        public string Version { get; set; }
    }
}
