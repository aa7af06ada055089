/*
 * Holds the position, size and picture path of an image form as plain values and exposes them to
 * COM clients through the nested _ImageForm interface. Each property reads and writes one private
 * field with no checks, so any int, negatives included, and any string, null included, is stored
 * as given. Settings owns one instance, and SettingsManager writes it to XML and reads it back as
 * part of that Settings object.
 */
using System;

namespace ConfigLib
{
    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM clients reach the
    /// members only through _ImageForm, whose GUID is InterfaceId.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [Microsoft.VisualBasic.ComClass(ImageForm.ClassId, ImageForm.InterfaceId, ImageForm.EventsId)]
    [System.Runtime.InteropServices.Guid(ImageForm.ClassId)]
    public class ImageForm : ImageForm._ImageForm
    {
        /// <summary>
        /// The parameterless constructor lets COM create the object and lets XmlSerializer rebuild
        /// it; the fields keep their defaults, so the four numbers start at 0 and PicturePath at
        /// null.
        /// </summary>
        public ImageForm()
        {
        }

        /// <summary>
        /// These three strings are passed to the ComClass and Guid attributes as the class,
        /// interface and events identifiers, so changing one changes the identity that registered
        /// COM clients bind to.
        /// </summary>
        public const string ClassId = "547A8B7E-FB9E-434F-91B4-40E15635AA17";
        public const string InterfaceId = "5AFBD593-9076-4804-9D79-652062C12245";
        public const string EventsId = "AE995B5F-5325-4071-A55C-06DFF4F0A8A7";

        int _width;
        int _height;
        int _top;
        int _left;
        string _picturePath;

        public int Width {
            get {
                return _width;
            }
            set {
                _width = value;
            }
        }
        public int Height {
            get {
                return _height;
            }
            set {
                _height = value;
            }
        }
        public int Top {
            get {
                return _top;
            }
            set {
                _top = value;
            }
        }
        public int Left {
            get {
                return _left;
            }
            set {
                _left = value;
            }
        }
        public string PicturePath {
            get {
                return _picturePath;
            }
            set {
                _picturePath = value;
            }
        }

        [System.Runtime.InteropServices.ComVisible(true)]
        [System.Runtime.InteropServices.Guid(InterfaceId)]
        public interface _ImageForm
        {
            /// <summary>
            /// Each property and both its accessors carry the same DispId, so late-bound callers
            /// reach the get and set of Width through dispatch id 1; the ids 1 to 5 must stay
            /// unique within this interface.
            /// </summary>
            [System.Runtime.InteropServices.DispId(0x1)]
            int Width
            {
                [System.Runtime.InteropServices.DispId(0x1)]
                get;
                [System.Runtime.InteropServices.DispId(0x1)]
                set;
            }

            [System.Runtime.InteropServices.DispId(0x2)]
            int Height
            {
                [System.Runtime.InteropServices.DispId(0x2)]
                get;
                [System.Runtime.InteropServices.DispId(0x2)]
                set;
            }

            [System.Runtime.InteropServices.DispId(0x3)]
            int Top
            {
                [System.Runtime.InteropServices.DispId(0x3)]
                get;
                [System.Runtime.InteropServices.DispId(0x3)]
                set;
            }


            [System.Runtime.InteropServices.DispId(0x4)]
            int Left
            {
                [System.Runtime.InteropServices.DispId(0x4)]
                get;
                [System.Runtime.InteropServices.DispId(0x4)]
                set;
            }

            [System.Runtime.InteropServices.DispId(0x5)]
            string PicturePath
            {
                [System.Runtime.InteropServices.DispId(0x5)]
                get;
                [System.Runtime.InteropServices.DispId(0x5)]
                set;
            }
        }
    }
}
