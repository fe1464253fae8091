using Newtonsoft.Json;
using System;
using System.IO;
using System.Text;

namespace Ixnovia.Model.Countries.Data
{
    public class JsonReader<T>
    {
        /// <summary>
        /// Data Container
        /// </summary>
        public RemoteDataContainer<T> JsonContainer;

        /// <summary>
        /// Read JSON Container
        /// </summary>
        /// <param name="fullFileName">
        /// filename with path
        /// </param>
        /// <param name="encoding">
        /// encoding, recommendation UTF8
        /// </param>
        public RemoteDataContainer<T> ReadJsonContainer(string fullFileName, Encoding encoding)
        {
            //Container can be deserialized from a file with extension *.json only
            if (!fullFileName.ToLower().EndsWith(".json"))
            {
                throw new ApplicationException(fullFileName + " is not a Json file. (Suffix must be .json.)");
            }

            JsonContainer = null;
            try
            {
                string jsonDataStringFileContent = File.ReadAllText(fullFileName, encoding);
                JsonContainer = JsonConvert.DeserializeObject<RemoteDataContainer<T>>(jsonDataStringFileContent);
            }
            catch (Exception)
            {
                //Json file not available or not readable
            }

            return JsonContainer;
        }
    }
}
