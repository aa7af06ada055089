/*
 * Holds a user name, a password and a remember flag for a logon form, exposes them to COM clients
 * through the nested _LogonForm interface, and is stored inside Settings. Unlike ImageForm, the
 * constructor starts the strings as empty rather than null, so a new instance has a value for
 * every property.
 */
using System;

namespace ConfigLib
{
    [System.Runtime.InteropServices.Guid(LogonForm.ClassId)]
    [Microsoft.VisualBasic.ComClass(LogonForm.ClassId, LogonForm.InterfaceId, LogonForm.EventsId)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class LogonForm : LogonForm._LogonForm
    {
        public const string ClassId = "6EAC0114-F315-4CBB-8321-BCFB38A9F84D";
        public const string InterfaceId = "F111DA82-C3D0-4481-A994-C254B209F228";
        public const string EventsId = "EBFCD422-0A76-45F8-9813-77435949918B";

        string _userName;
        string _password;
        bool _remember;

        /// <summary>
        /// Empty strings here mean that a Settings loaded from a file omitting UserName or Password
        /// still reads them as empty instead of null, since XmlSerializer assigns only the members
        /// present in the XML.
        /// </summary>
        public LogonForm()
        {
            _userName = "";
            _password = "";
            _remember = false;
        }
        
        public string UserName {
            get {
                return _userName;
            }
            set {
                _userName = value;
            }
        }
        public string Password {
            get {
                return _password;
            }
            set {
                _password = value;
            }
        }
        public bool Remember {
            get {
                return _remember;
            }
            set {
                _remember = value;
            }
        }

        [System.Runtime.InteropServices.ComVisible(true)]
		[System.Runtime.InteropServices.Guid(InterfaceId)]
        public interface _LogonForm
        {
            /// <summary>
            /// Each property shares its DispId with its own get and set, and the ids 1 to 3 must
            /// stay distinct within this interface; Remember crosses to COM clients as a Boolean.
            /// </summary>
            [System.Runtime.InteropServices.DispId(0x1)]
            string UserName
            {
                [System.Runtime.InteropServices.DispId(0x1)]
                get;
                [System.Runtime.InteropServices.DispId(0x1)]
                set;
            }

            [System.Runtime.InteropServices.DispId(0x2)]
            string Password
            {
                [System.Runtime.InteropServices.DispId(0x2)]
                get;
                [System.Runtime.InteropServices.DispId(0x2)]
                set;
            }

            [System.Runtime.InteropServices.DispId(0x3)]
            bool Remember
            {
                [System.Runtime.InteropServices.DispId(0x3)]
                get;
                [System.Runtime.InteropServices.DispId(0x3)]
                set;
            }
        }
    }
}
