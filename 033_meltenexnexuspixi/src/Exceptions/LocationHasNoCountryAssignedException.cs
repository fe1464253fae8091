/*
 * Thrown when a pixi* location has no country assigned. It keeps the location ID, and its fixed
 * message names that location in German.
 */
using System;

namespace meltenex.nexuspixi.Exceptions
{
    public class LocationHasNoCountryAssignedException : Exception
    {
        private string _locID;
        public string LocID { get { return this._locID; } }

        public LocationHasNoCountryAssignedException(string pLocID)
        {
            this._locID = pLocID;
        }

        public override string Message
        {
            get
            {
                return "Der pixi* Standort \"" + this.LocID + "\" hat kein zugewiesenes Land. Bitte weisen Sie diesem Standort ein Land in pixi* zu.";
            }
        }
    }
}
