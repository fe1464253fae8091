/*
 * Declares an empty class holding a nested enum of remote data types.
 */
namespace Ixnovia.Model.Countries.Data
{
    public class Enums
    {
        public Enums()
        {
        }

        public enum RemoteDataType
        {
            /// <summary>
            /// Json is the only member, fixed at 99 rather than zero.
            /// </summary>
            Json = 99,
        }
    }
}
