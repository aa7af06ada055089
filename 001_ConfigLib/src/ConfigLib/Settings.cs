/*
 * Groups one LogonForm and one ImageForm as the root object that SettingsManager writes to XML and
 * reads back, and exposes both to COM clients through _Settings.
 */
using System;

namespace ConfigLib
{	
	[System.Runtime.InteropServices.Guid(Settings.ClassId)]
    [Microsoft.VisualBasic.ComClass(Settings.ClassId, Settings.InterfaceId, Settings.EventsId)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class Settings : Settings._Settings
    {
        public const string ClassId = "BFE852CB-EC87-4B67-AD4A-213D8A25C50F";
        public const string InterfaceId = "4CBC86FE-FB0B-47EF-ADE5-7EDD8FD80B83";
        public const string EventsId = "DE095353-B42B-433C-9A74-8713DC6B8A3B";

        LogonForm _logonForm;
        ImageForm _imageForm;

        /// <summary>
        /// Both child objects are created here, so a new Settings, or one loaded from XML that
        /// lacks either element, never starts with a null LogonForm or ImageForm; only the setters
        /// can replace them with null.
        /// </summary>
        public Settings()
        {
            _logonForm = new LogonForm();
            _imageForm = new ImageForm();
        }

        public LogonForm LogonForm {
            get {
                return _logonForm;
            }
            set {
                _logonForm = value;
            }
        }
        public ImageForm ImageForm {
            get {
                return _imageForm;
            }
            set {
                _imageForm = value;
            }
        }

        [System.Runtime.InteropServices.Guid(InterfaceId)]
        [System.Runtime.InteropServices.ComVisible(true)]
        public interface _Settings
        {

            /// <summary>
            /// The properties are typed as the concrete classes, so COM callers get the objects
            /// themselves and read their members through _LogonForm and _ImageForm.
            /// </summary>
            [System.Runtime.InteropServices.DispId(0x1)]
            LogonForm LogonForm
            {
                [System.Runtime.InteropServices.DispId(0x1)]
                get;
                [System.Runtime.InteropServices.DispId(0x1)]
                set;
            }

            [System.Runtime.InteropServices.DispId(0x2)]
            ImageForm ImageForm
            {
                [System.Runtime.InteropServices.DispId(0x2)]
                get;
                [System.Runtime.InteropServices.DispId(0x2)]
                set;
            }
        }
    }
}
