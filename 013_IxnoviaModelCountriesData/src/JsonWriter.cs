/*
 * Writes a list of items to a file as indented JSON, inside a container that also carries a
 * creation date, a version and an integer type code. CreateJSONFile deletes any existing file,
 * builds the container with GenerateContainer, then serializes it.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;

namespace Ixnovia.Model.Countries.Data
{
    public class JsonWriter<T>
    {
        public void CreateJSONFile(string fullFileName, string creationDate, string version, List<T> remoteDataItems)
        {
            if (File.Exists(fullFileName))
            {
                File.Delete(fullFileName);
            }

            File.WriteAllText(fullFileName, JsonConvert.SerializeObject(GenerateContainer(creationDate, version, remoteDataItems), Formatting.Indented));
        }

        /// <summary>
        /// Generate Container.
        /// </summary>
        /// <returns>
        /// Container Object
        /// </returns>
        private RemoteDataContainer<T> GenerateContainer(string creationDate, string version, List<T> remoteDataItems)
        {
            // The type code stored is the integer value of Enums.RemoteDataType.Json, and
            // creationDate must be text that Convert.ToDateTime can parse or it throws.
            return new RemoteDataContainer<T>
            {
                CreationDate = Convert.ToDateTime(creationDate),
                RemoteDataType = Convert.ToInt32(Enums.RemoteDataType.Json),
                RemoteDataItems = remoteDataItems,
                Version = version
            };
        }
    }
}
