namespace Ixnovia.Company.Klarna.Communicator
{
   public enum SettlementStructureType
    {
        /// <summary>
        /// The Regular Structure using the API.
        /// </summary>
        Original,
        NexusFTP
    }
}
