/*
 * Reads a container from the file named by the first argument, or from the default file name
 * constant when none is given. It prints the container's version and date, then one line per
 * administration item with its file, version, type and endpoint query parameter.
 */
using System;
using System.IO;
using Ixnovia.Model.RemoteData;
using Newtonsoft.Json;

namespace Examples
{
    /// <summary>015: reads a remote data administration container (RDAContainer.V3.json) and lists its items.</summary>
    public static class Example015
    {
        public static int Run(string[] args)
        {
            var file = args.Length > 0 ? args[0] : Constants.RemoteDataAdministrationContainerFileName;
            var container = JsonConvert.DeserializeObject<IxnoviaCSRemoteDataAdministrationContainer>(File.ReadAllText(file));
            Console.WriteLine($"Container {container.Version} vom {container.CreationDate:d}, Endpunkt {Constants.RemoteDataAdministrationContainerEndpoint} ({Constants.RemoteDataAcceptType})");
            foreach (var item in container.AdministrationItems)
                Console.WriteLine($"  {item.FileName} V{item.Version}, Typ {item.RemoteDataType}: {item.APIEndPoint}?{item.APIParamName}");
            return 0;
        }
    }
}
