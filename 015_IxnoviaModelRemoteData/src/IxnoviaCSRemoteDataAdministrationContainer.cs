/*
 * Plain data shapes for the administration container, which carries a version, a creation date and
 * a list of items, each naming an endpoint, parameter name, file name, integer data type and
 * version.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Model.RemoteData
{
    public class IxnoviaCSRemoteDataAdministrationContainer
    {
        public string Version { get; set; }= "";
        public IxnoviaCSRemoteDataAdministrationContainer(){}
        public DateTime CreationDate { get; set; }
        /// <summary>
        /// No initializer, so this list stays null until assigned, unlike Version, which starts as
        /// an empty string.
        /// </summary>
        public List<IxnoviaCSRemoteDataAdministrationItem> AdministrationItems { get; set; }
    }
    public class IxnoviaCSRemoteDataAdministrationItem
    {
        public IxnoviaCSRemoteDataAdministrationItem() { }
        public string APIEndPoint { get; set; }
        public string APIParamName { get; set; }
        public string FileName { get; set; }
        public int RemoteDataType { get; set; }
        public string Version { get; set; }
    }
 
}
