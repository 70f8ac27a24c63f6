#pragma warning disable CS1591

namespace VLMnuPlus
{
    /// <summary>
    /// No InterfaceType attribute is given, so the runtime treats this as a dual interface.
    /// Early-bound calls go through vtable slots in the order members are declared here, and each
    /// property adds its getter slot and then its setter slot. The DispId values matter only for
    /// late-bound IDispatch calls. Moving, inserting or removing a member shifts every later slot,
    /// so calls land on the wrong native method with no compile error. Casting a component object
    /// to this interface succeeds only if the object answers QueryInterface for this Guid;
    /// otherwise the cast throws InvalidCastException.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("BEE55837-5DA6-4607-BC2F-713F42DFDF87")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)16)]
    public interface VLMenuPlus___v1 
    {
        /// <summary>
        /// For the call, the marshaller turns each string into a BSTR and frees it afterward, and a
        /// null string arrives as a null BSTR. RemoveMessage, GetCleanCaption and both
        /// default-picture lookups take a caption in the same form as sCaption here.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003000E))]
        void AddMessage([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sHelpMessage);
        
        /// <summary>
        /// Takes one BSTR where AddMessage takes a caption and help-text pair. This signature does
        /// not fix how that single string is laid out, so callers must build it in the form the
        /// component expects.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003000F))]
        void AddCompositeMessage([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sComposite);

        /// <summary>
        /// Returns void, so the caller cannot tell from a return value whether the caption had a
        /// message. A failing HRESULT from the component surfaces as a managed exception:
        /// COMException, unless the runtime maps that HRESULT to a more specific exception type.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030010))]
        void RemoveMessage([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// The BStr return marshalling builds a new managed string from the returned BSTR and then
        /// frees the BSTR, so the caller owns an ordinary string. That string is null if the
        /// component returns a null BSTR.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003001B))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCleanCaption([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// This is the one member with a negative dispatch id, a range OLE Automation reserves for
        /// standard members; every other member uses a component-specific id. Late-bound callers
        /// that invoke that standard id through IDispatch reach this method.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(-552)]
        void ShowAboutBox();

        /// <summary>
        /// The returned interface pointer is wrapped in a runtime-callable wrapper. The wrapper
        /// holds a COM reference until it is garbage-collected or passed to
        /// Marshal.ReleaseComObject. Pair it with SetMenuCaptionFont to replace the font.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003001E))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdFont GetMenuCaptionFont();

        /// <summary>
        /// Only an interface pointer to aFont crosses the call. The argument can be a new
        /// stdole.StdFontClass or an object returned by either font getter.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003001F))]
        void SetMenuCaptionFont([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdFont aFont);

        /// <summary>
        /// Marshalled the same way as GetMenuCaptionFont, and declared directly after the
        /// caption-font pair so that its vtable slot follows theirs.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030020))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdFont GetMenuShortcutFont();

        /// <summary>
        /// Same interface-pointer marshalling as SetMenuCaptionFont. Only the slot and dispatch id
        /// differ.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030021))]
        void SetMenuShortcutFont([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdFont aFont);
        
        /// <summary>
        /// On a COM interface, bool marshals by default as VARIANT_BOOL: true travels as -1 and
        /// false as 0. The runtime converts in both directions, so callers use plain true and
        /// false.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000C))]
        bool AutoShowHelp
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000C))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000C))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }
        
        /// <summary>
        /// On assignment, an interface pointer to the picture is passed, and assigning null passes
        /// a null pointer. The getter returns a wrapper like the font getters, which can be null if
        /// the component returns no picture.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000B))]
        stdole.StdPicture CheckMark
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000B))]
            [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000B))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }

        /// <summary>
        /// The argument is ref object, marshalled as IDispatch in both directions. The caller must
        /// pass a variable, and after the call that variable holds whatever the component wrote
        /// back, which need not be the object that was passed in.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030023))]
        void SetImageList([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object anImgListControl);
        
        /// <summary>
        /// Returns the object as a bare IDispatch-based object with no typed interface, so callers
        /// reach its members with dynamic or a cast to an interface they know it supports.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030024))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetImageList();

        /// <summary>
        /// hWindow is a 32-bit int, so a handle held as IntPtr must be narrowed. For example,
        /// IntPtr.ToInt32 throws OverflowException in a 64-bit process when the value does not fit.
        /// bStop is a VARIANT passed by reference, and Optional with DefaultParameterValue(false)
        /// lets C# callers omit it, in which case a boxed false is passed. Because bStop is In and
        /// Out, a caller that does pass a variable gets back whatever value the component stores in
        /// it.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030046))]
        void RegisterWindowMenu
        (
            [global::System.Runtime.InteropServices.In] int hWindow, 
            [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.DefaultParameterValue(false), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] ref object bStop
        );

        /// <summary>
        /// Enum-typed properties cross the boundary as the enum's underlying integer. The runtime
        /// does not check that a value is a defined member, so a cast value such as (vlHighlight)99
        /// reaches the component unchanged.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000A))]
        vlHighlight HighlightStyle
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000A))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803000A))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Same enum marshalling as HighlightStyle, with its own dispatch id and getter and setter
        /// slots declared after it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030009))]
        vlBorder MenuBorder
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030009))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030009))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Returns a picture interface for the given caption, or null if the component returns a
        /// null pointer, so callers should check before using it. GetDefaultPictureEx takes the
        /// same caption plus a vlLanguage argument.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003004D))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPicture([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// Both parameters and the result are signed int, while the colour properties below are
        /// uint. An OLE_COLOR with the high bit set must therefore be converted unchecked:
        /// 0x80000005 becomes -2147483643 as an int, and a result converts back with
        /// unchecked((uint)result). Plain RGB values below 0x80000000, such as 0x000000FF for pure
        /// red, pass through with no change in bits.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030053))]
        int GetMeanColor([global::System.Runtime.InteropServices.In] int aColor1, [global::System.Runtime.InteropServices.In] int aColor2);

        /// <summary>
        /// Read and written on its own like every property here. The declaration imposes no order
        /// between setting this flag and setting the colour properties that follow.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030008))]
        bool UseCustomColors
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030008))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030008))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// ComAliasName only records that this uint is an OLE_COLOR; the value still crosses as a
        /// plain 32-bit integer. In OLE_COLOR the low byte is red, the next byte green and the next
        /// blue, so red 10, green 20, blue 30 is 0x001E140A. A high byte of 0x80 instead marks a
        /// system colour index held in the low bits.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030007))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuBackground
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030007))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030007))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Same OLE_COLOR encoding as MenuBackground. System.Drawing.ColorTranslator.ToOle returns
        /// int, so its result needs a cast to uint, unchecked when the high bit is set.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030006))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint BitmapBackground
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030006))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030006))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Another OLE_COLOR property with the same encoding and casting needs as MenuBackground.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030005))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuBarBackground
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030005))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030005))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// OLE_COLOR as well. The colour properties have dispatch ids that fall by one per member
        /// in declaration order, but vtable position comes from declaration order alone.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030004))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint TextColor
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030004))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030004))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// OLE_COLOR with the same encoding. Its getter and setter slots sit between TextColor and
        /// HighlightedTextColor, and that position must be kept.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030003))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint DisabledTextColor
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030003))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030003))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// OLE_COLOR with the same encoding and marshalling as the other colour properties.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030002))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint HighlightedTextColor
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030002))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030002))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// OLE_COLOR with the same encoding. MenuHighlightBorder follows it with the next pair of
        /// slots.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030001))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuHighlight
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030001))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030001))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// Last of the consecutive colour properties, with the same OLE_COLOR encoding. Its
        /// dispatch id ends the descending sequence that started at MenuBackground.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030000))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuHighlightBorder
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030000))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030000))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Takes no arguments and returns a picture interface in a runtime-callable wrapper. The
        /// wrapper keeps a COM reference alive until it is collected or passed to
        /// Marshal.ReleaseComObject, which matters when many captures are taken in a loop.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x60030062))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdPicture CaptureScreen();

        /// <summary>
        /// Bool property marshalled as VARIANT_BOOL, like AutoShowHelp.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030063))]
        bool RightToLeft
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030063))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030063))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Differs from GetDefaultPicture only by the extra vlLanguage argument, which is passed as
        /// its underlying integer. Both methods keep their own vtable slots, far apart in
        /// declaration order.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6003009D))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPictureEx([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption, [global::System.Runtime.InteropServices.In] VLMnuPlus.vlLanguage eLanguage);

        /// <summary>
        /// OLE_COLOR with the same encoding as the menu colours. TootipTextColor follows it with
        /// its own slots.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803006A))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint TootipBackground
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803006A))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803006A))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR with the same encoding. It is separate from TextColor and has its own dispatch
        /// id.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030069))]
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint TootipTextColor
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030069))]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030069))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Enum marshalled as its underlying integer, with no check that the value is defined.
        /// GetDefaultPictureEx takes a value of the same enum type as an argument.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030068))]
        VLMnuPlus.vlLanguage Language
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030068))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030068))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Bool marshalled as VARIANT_BOOL. It is set independently of the tooltip colour, style
        /// and delay properties around it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030067))]
        bool ShowTooltip
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030067))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030067))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }
        
        /// <summary>
        /// Enum marshalled as its underlying integer, like HighlightStyle. It occupies the getter
        /// and setter slots between ShowTooltip and get_ShowTootipTitle.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030066))]
        VLMnuPlus.vlTooltipStyle TootipStyle
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030066))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030066))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Declared as a pair of SpecialName methods instead of a C# property because the setter
        /// takes its value by reference, which a C# property setter cannot express. With no
        /// property metadata, callers invoke get_ShowTootipTitle() and set_ShowTootipTitle(ref
        /// value) as ordinary methods. The getter slot comes first, as it would for a property.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030065))]
        bool get_ShowTootipTitle();

        /// <summary>
        /// p0 is In and Out, so the component receives a pointer to a VARIANT_BOOL and may write a
        /// value back into the caller's variable. Pass a local copy if the original must not
        /// change.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030065))]
        void set_ShowTootipTitle([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool p0);
        
        /// <summary>
        /// Picture property marshalled the same way as CheckMark: an interface pointer goes in on
        /// assignment, and the getter returns a wrapper, which may be null.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030064))]
        stdole.StdPicture BackgroundPicture
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030064))]
            [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x68030064))]
            [param: global::System.Runtime.InteropServices.In]
            [param: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }

        /// <summary>
        /// Typed short, so values are limited to -32768 through 32767. An unchecked cast of 40000
        /// gives -25536, and that is the value the component would receive. The declaration fixes
        /// no unit and no lower bound.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A2))]
        short TooltipInitialDelay
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A2))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A2))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Same short range and cast behaviour as TooltipInitialDelay.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A1))]
        short TooltipReshowDelay
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A1))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A1))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Same short range as the other two delay properties. Its dispatch id is one below
        /// TooltipReshowDelay's, but its slots come after TooltipReshowDelay's in declaration
        /// order.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A0))]
        short TooltipAutopopDelay
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A0))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A0))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Same SpecialName get and set pattern as ShowTootipTitle, for the same reason: the setter
        /// takes its bool by reference.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803009F))]
        bool get_Enabled();

        /// <summary>
        /// p0 is In and Out, so the component may write a value back into the caller's bool
        /// variable, exactly as with set_ShowTootipTitle.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803009F))]
        void set_Enabled([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool p0);

        /// <summary>
        /// Enum marshalled as its underlying integer, with its own type and dispatch id separate
        /// from HighlightStyle.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803009E))]
        VLMnuPlus.vlHighlightAppearance HighlightAppearance
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803009E))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x6803009E))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }

        /// <summary>
        /// Last declared member, so its getter and setter are the final two vtable slots. Its
        /// dispatch id is higher than those of the members just before it, which shows that
        /// dispatch ids cannot be used to infer slot positions.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A4))]
        bool Unicode
        {
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A4))]
            get;
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(unchecked((int)0x680300A4))]
            [param: global::System.Runtime.InteropServices.In]
            set;
        }
    }
}
