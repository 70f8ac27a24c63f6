/*
 * Declares, by interface identifier, the COM interface that managed code uses to drive a native
 * menu component: help messages, caption and shortcut fonts, colours, pictures, tooltips, window
 * registration, language and screen capture. Because it is ComImport with no InterfaceType
 * attribute, the runtime treats it as dual, so early-bound calls go through vtable slots in
 * declaration order and DispIds serve late-bound IDispatch calls. The _VtblGap members reserve
 * runs of slots so each declared member lands on its native slot, and every property accessor
 * takes a slot of its own. No state lives on the managed side: each call forwards to the native
 * object behind a runtime callable wrapper. Fonts and pictures cross as stdole interface pointers,
 * colours as uint OLE_COLOR values.
 */
namespace VLMnuPlus
{
    /// <summary>
    /// A cast from a runtime callable wrapper to this interface sends a QueryInterface for the GUID
    /// below; if the native object does not answer to it, the cast throws InvalidCastException.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("FFA5E646-64D7-4D33-84DA-4219AB70E45E")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)16)]
    public interface VLMenuPlus___v0
    {
        
        /// <summary>
        /// The CLR skips as many vtable slots as the number after the last underscore, here 485.
        /// The first number matches the slot where the run starts: slot 7 follows the three
        /// IUnknown and four IDispatch methods, so AddMessage lands on slot 7 + 485 = 492. Removing
        /// or reordering this member shifts every later call onto the wrong native method.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName()]
        void _VtblGap7_485();
        
        /// <summary>
        /// Both strings cross as BSTRs for the duration of the call, and a null string is passed as
        /// a null BSTR. Slot 492, the first member after the gap.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AddMessage([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sHelpMessage);

        /// <summary>
        /// Takes a single BSTR, where AddMessage takes a caption and a help message separately.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AddCompositeMessage([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComposite);

        /// <summary>
        /// Takes the caption alone. What the component does with it is decided natively.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RemoveMessage([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// The returned BSTR is converted to a managed string, and the marshaler frees the native
        /// copy, so the caller owns only the managed result.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCleanCaption([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// DispId -552 is the standard OLE DISPID_ABOUTBOX, the id that hosts look for when they
        /// offer an About entry for a component. Early-bound calls still go through this member's
        /// vtable slot.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowAboutBox();

        /// <summary>
        /// Font access is split into Get and Set methods with their own DispIds rather than a
        /// property, so C# calls them as methods. A null interface pointer from the component
        /// arrives as null.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809374)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdFont GetMenuCaptionFont();

        /// <summary>
        /// The StdFont crosses as an interface pointer. Its slot follows GetMenuCaptionFont, so the
        /// pair occupies consecutive slots 497 and 498.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809375)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetMenuCaptionFont([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdFont aFont);

        /// <summary>
        /// Same pattern as the caption font pair, for the shortcut font, at slots 499 and 500.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809376)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdFont GetMenuShortcutFont();

        /// <summary>
        /// Completes the run of nine methods, slots 492 to 500, that sit before the first property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809377)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetMenuShortcutFont([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdFont aFont);

        /// <summary>
        /// A bool on a COM interface marshals by default as VARIANT_BOOL, so true crosses as -1 and
        /// false as 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
        bool AutoShowHelp
        {
            // The getter and setter share one DispId. IDispatch tells them apart by the invoke
            // flag (property get or put), while the vtable gives each its own slot, getter first.
            [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // The setter's slot follows the getter's. Together the two accessors count as two
            // slots in the gap arithmetic.
            [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// A picture-valued property. Get and set both marshal the StdPicture as an interface
        /// pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
        stdole.StdPicture CheckMark
        {
            // A null interface pointer returned here surfaces as null in managed code.
            [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            // The picture is passed as an interface pointer, so the component receives a reference
            // to a COM object rather than a managed value.
            [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }

        /// <summary>
        /// The argument is in/out by reference and marshaled as IDispatch. The caller must pass an
        /// assignable object variable holding an object that implements IDispatch, and after the
        /// call that variable holds whatever the component wrote back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809379)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetImageList([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object anImgListControl);

        /// <summary>
        /// The result comes back as a plain object over an IDispatch pointer. Members on it can be
        /// reached only late-bound, for example through dynamic or reflection.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809380)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetImageList();

        /// <summary>
        /// hWindow is a 32-bit int, so an IntPtr handle must be narrowed. IntPtr.ToInt32 throws
        /// OverflowException when the value lies outside the int range. bStop is marshaled as a
        /// VARIANT, and its DefaultParameterValue of false lets C# callers omit it, in which case a
        /// boxed false crosses as a VT_BOOL variant.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809414)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RegisterWindowMenu([System.Runtime.InteropServices.InAttribute()] int hWindow, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref object bStop);

        /// <summary>
        /// The enum crosses as its underlying integer value. Getter and setter take two consecutive
        /// slots.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
        VLMnuPlus.vlHighlight HighlightStyle
        {
            // Same DispId for get and put, as for every property here.
            [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // A value outside the enum's named members is not rejected on the managed side and is
            // passed through as its number.
            [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Another enum-valued property, laid out like HighlightStyle with a getter slot then a
        /// setter slot.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
        VLMnuPlus.vlBorder MenuBorder
        {
            // Getter of the pair. It shares the DispId above.
            [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // Setter of the pair, in the slot after the getter.
            [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// The caption crosses as a BSTR. The picture returns as an interface pointer wrapped in a
        /// runtime callable wrapper, or as null if the component returns a null pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809421)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPicture([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// Unlike the colour properties, which are uint OLE_COLOR, these arguments and the result
        /// are plain int, so OLE_COLOR values need an unchecked cast. A system colour such as
        /// 0x8000000F becomes 2147483663 − 4294967296 = −2147483633.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809427)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetMeanColor([System.Runtime.InteropServices.InAttribute()] int aColor1, [System.Runtime.InteropServices.InAttribute()] int aColor2);

        /// <summary>
        /// A bool property crossing as VARIANT_BOOL. It sits just before the block of OLE_COLOR
        /// properties.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
        bool UseCustomColors
        {
            // Getter slot of the pair.
            [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // Setter slot of the pair.
            [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// ComAliasName records that this uint is an OLE_COLOR: the low three bytes are 0x00BBGGRR,
        /// so RGB(255,128,0) is 0x000080FF, while a high byte of 0x80 marks a system colour index
        /// in the low bits. ColorTranslator.ToOle returns an int, so callers cast its result
        /// unchecked to uint.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuBackground
        {
            // The alias is repeated on the getter's return value so tools reading the accessor see
            // the OLE_COLOR type.
            [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // The alias is also applied to the setter's value parameter, and the value crosses
            // unchanged as 32 bits.
            [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Same OLE_COLOR encoding as MenuBackground. Only the DispId and slot position differ.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint BitmapBackground
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR property. Its DispIds count down by one per property through this block, from
        /// 1745027080 at UseCustomColors to 1745027072 at MenuHighlightBorder.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuBarBackground
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR property. A system colour such as the window-text index travels as 0x80000000
        /// plus the index rather than as RGB.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint TextColor
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR property, laid out like TextColor, with the getter slot first.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint DisabledTextColor
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR property. Two slots, as for every property in this block.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint HighlightedTextColor
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuHighlight
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Last OLE_COLOR property before CaptureScreen. Its setter occupies slot 531.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint MenuHighlightBorder
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Takes no arguments and returns the picture as an interface reference held by a runtime
        /// callable wrapper. The native object lives until the wrapper is released or collected.
        /// Slot 532 closes the run that began at 492, so the next gap starts at 533.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809442)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdPicture CaptureScreen();

        /// <summary>
        /// Reserves slots 533 to 535. RightToLeft then takes slots 536 and 537, which is why the
        /// next gap is numbered 538.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName()]
        void _VtblGap533_3();
        
        /// <summary>
        /// A bool property crossing as VARIANT_BOOL, between two three-slot gaps.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027171)]
        bool RightToLeft
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027171)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027171)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Reserves slots 538 to 540, so GetDefaultPictureEx lands on slot 541.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName()]
        void _VtblGap538_3();
        
        /// <summary>
        /// Same as GetDefaultPicture but with a vlLanguage argument, passed by value as the enum's
        /// number.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809501)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPictureEx([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sCaption, [System.Runtime.InteropServices.InAttribute()] VLMnuPlus.vlLanguage eLanguage);

        /// <summary>
        /// The name is bound by DispId and slot, not by spelling, so it must stay as written to
        /// match existing callers. Uses the OLE_COLOR encoding above.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027178)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint TootipBackground
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027178)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027178)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// OLE_COLOR property at slots 544 and 545.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027177)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint TootipTextColor
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027177)]
            [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027177)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// Enum-valued property. The same enum type is the argument of GetDefaultPictureEx.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027176)]
        VLMnuPlus.vlLanguage Language
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027176)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027176)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// A bool property crossing as VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027175)]
        bool ShowTooltip
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027175)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027175)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Enum-valued property at slots 550 and 551.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027174)]
        VLMnuPlus.vlTooltipStyle TootipStyle
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027174)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027174)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Declared as a bare accessor marked SpecialName with no property around it, so C# offers
        /// no property syntax. Callers invoke get_ShowTootipTitle() directly. It takes slot 552.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027173)]
        bool get_ShowTootipTitle();

        /// <summary>
        /// Takes the value by in/out reference, so callers pass a variable, such as bool on = true;
        /// set_ShowTootipTitle(ref on);. The marshaler copies the value back after the call, so the
        /// variable may change. Slot 553.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027173)]
        void set_ShowTootipTitle([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool p0);

        /// <summary>
        /// A picture-valued property at slots 554 and 555, marshaled as an interface pointer both
        /// ways.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027172)]
        stdole.StdPicture BackgroundPicture
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027172)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027172)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }

        /// <summary>
        /// Reserves slots 556 to 558. The three tooltip delay properties then fill slots 559 to
        /// 564.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName()]
        void _VtblGap556_3();
        
        /// <summary>
        /// A 16-bit signed value, so only −32768 to 32767 can be passed. Larger ints must be
        /// range-checked before the cast, because an unchecked cast wraps.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027234)]
        short TooltipInitialDelay
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027234)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027234)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Same 16-bit range as TooltipInitialDelay.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027233)]
        short TooltipReshowDelay
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027233)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027233)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Same 16-bit range. Its setter occupies slot 564.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027232)]
        short TooltipAutopopDelay
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027232)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027232)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Another bare accessor pair with no property wrapper, at slots 565 and 566, so callers
        /// call get_Enabled() as a method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027231)]
        bool get_Enabled();

        /// <summary>
        /// Like set_ShowTootipTitle, it needs an assignable bool variable because the value is
        /// passed in and copied back out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027231)]
        void set_Enabled([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool p0);

        /// <summary>
        /// Enum-valued property at slots 567 and 568, immediately before the last gap.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027230)]
        VLMnuPlus.vlHighlightAppearance HighlightAppearance
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027230)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027230)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Reserves slots 569 to 571, so Unicode's getter and setter take slots 572 and 573, the
        /// last two in the interface.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName()]
        void _VtblGap569_3();
        
        /// <summary>
        /// A bool property crossing as VARIANT_BOOL. Anything added after it must keep its slot
        /// order and leave the earlier slots unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027236)]
        bool Unicode
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027236)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027236)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }
    }
}
