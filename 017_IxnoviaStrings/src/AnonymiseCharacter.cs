namespace Ixnovia.Strings
{
    /// <summary>
    /// Pair of an original character and the character that replaces it when anonymising.
    /// </summary>
    public class AnonymiseCharacter
    {
        public char originalValue;
        public char anonymValue;
    }
}
