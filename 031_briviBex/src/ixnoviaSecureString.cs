using System;
using System.Security;
using System.Runtime.InteropServices;


namespace briviBex
{
    public class ixnoviaSecureString
    {
        /// <summary>
        /// Konvertiert einen SecureString in einen unsicheren String
        /// </summary>
        /// <returns>Unsicherer String</returns>
        /// <param name="uncoveringValue">Sicherer String</param>
        /// <exception cref="System.ArgumentNullException">Wenn die Variable NULL ist</exception>
        public static String ConvertToUnsecureString(SecureString uncoveringValue)
        {
            if(uncoveringValue == null)
            {
                throw new ArgumentNullException ("Kein Parameter übergeben");
            }


            IntPtr pointerString = IntPtr.Zero;

            try
            {
                pointerString = Marshal.SecureStringToGlobalAllocUnicode(uncoveringValue);
                return Marshal.PtrToStringUni(pointerString);
            }
            finally
            {
                Marshal.ZeroFreeGlobalAllocUnicode(pointerString);

            }
        }

        /// <summary>
        /// Konvertiert einen unsicheren String in einen sicheren SecureString
        /// </summary>
        /// <returns>Sicheren String(SecureString)</returns>
        /// <param name="deservingProtection">Unsicherer String</param>
        /// <exception cref="System.ArgumentNullException">Wenn die Variable NULL ist</exception>
        public static unsafe SecureString ConvertToSecureString(String deservingProtection)
        {
            if(deservingProtection == null)
                throw new ArgumentNullException("Es wurde kein gültiger Parameter übergeben");

            fixed (char *pString = deservingProtection)
            {
                SecureString convertedString = new SecureString(pString, deservingProtection.Length);
                convertedString.MakeReadOnly();
                return convertedString;
            }

        }
    }
  

}
