/*
 * Reads a user row's name fields and permission codes. The row is stored through SetRow, and each
 * field is looked up when read.
 */
using System;
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiUser : PixiReader
    {
        public PixiUser()
        {

        }

        public PixiUser(XElement e)
        {
            this.SetRow(e);
        }
        public string Username
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "username", "");
            }
        }

        public string FirstName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "firstname", "");
            }
        }

        public string LastName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "lastname", "");
            }
        }

        public string[] Permissions
        {
            get
            {
                // Splitting on ';' gives one entry per code, so "A;B" gives ["A","B"]. An empty
                // text gives a single empty entry, and a trailing ';' adds an empty last entry.
                return PixiHelper.GetFieldValue(_e, "permissioncode", "").Split(';');
            }
        }

    }
}
