/*
 * Declares the COM interfaces that managed code uses to call a native menu-styling object and its
 * menu items. Calls are routed by vtable slot position, and late-bound calls by DispId. The large
 * interface holds the global settings: colours, fonts, pictures, border and highlight choices,
 * tooltip timing, language and right-to-left or Unicode flags, along with help-message
 * registration and window-menu hookup. The small interface holds the per-item picture, picture
 * colour and tooltip text. Member order is part of the contract, so reordering, inserting or
 * deleting a member sends every later early-bound call to the wrong native slot.
 */
#pragma warning disable 1591

namespace VLMnuPlus
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// With no InterfaceType attribute the runtime treats this as a dual interface and binds early
    /// calls by slot in declaration order, while the FHidden flag only keeps it out of type
    /// browsers.
    /// </summary>
    [ComImport, Guid("AB24E1C3-6DB6-4C1E-82BF-E63FCBCEAADE"), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface VLMenuPlus___v3
    {
        /// <summary>
        /// The runtime reads a SpecialName method named _VtblGap as a run of reserved vtable slots
        /// rather than a callable method, which keeps AddMessage and every later member on the
        /// slots the native object expects; it must not be renamed, removed or called.
        /// </summary>
        [SpecialName]
        void _VtblGap7_485();
        #region AddMessage
        /// <summary>
        /// Both strings cross as BSTRs, and RemoveMessage takes the same kind of sCaption argument,
        /// so the caption value used here is what a later RemoveMessage call must repeat.
        /// </summary>
        [DispId(0x6003000E)]
        void AddMessage([In, MarshalAs(UnmanagedType.BStr)] string sCaption, [In, MarshalAs(UnmanagedType.BStr)] string sHelpMessage);
        #endregion
        #region AddCompositeMessage
        [DispId(0x6003000F)]
        void AddCompositeMessage([In, MarshalAs(UnmanagedType.BStr)] string sComposite);
        #endregion
        #region RemoveMessage
        [DispId(0x60030010)]
        void RemoveMessage([In, MarshalAs(UnmanagedType.BStr)] string sCaption);
        #endregion
        #region GetCleanCaption
        /// <summary>
        /// The returned BSTR is copied into a managed string by the marshaller, which then frees
        /// the native buffer, so callers never release it themselves.
        /// </summary>
        [DispId(0x6003001B)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCleanCaption([In, MarshalAs(UnmanagedType.BStr)] string sCaption);
        #endregion
        #region ShowAboutBox
        /// <summary>
        /// The value -552 is the standard DISPID_ABOUTBOX, so hosts that invoke the about-box
        /// DispId by late binding reach this method.
        /// </summary>
        [DispId(-552)]
        void ShowAboutBox();
        #endregion
        #region GetMenuCaptionFont
        [DispId(0x6003001E)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdFont GetMenuCaptionFont();
        #endregion
        #region SetMenuCaptionFont
        /// <summary>
        /// The font parameter is typed as stdole.StdFont, so a System.Drawing.Font has to be turned
        /// into that COM font type before it is passed in.
        /// </summary>
        [DispId(0x6003001F)]
        void SetMenuCaptionFont([In, MarshalAs(UnmanagedType.Interface)] stdole.StdFont aFont);
        #endregion
        #region GetMenuShortcutFont
        [DispId(0x60030020)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdFont GetMenuShortcutFont();
        #endregion
        #region SetMenuShortcutFont
        [DispId(0x60030021)]
        void SetMenuShortcutFont([In, MarshalAs(UnmanagedType.Interface)] stdole.StdFont aFont);
        #endregion
        #region AutoShowHelp
        /// <summary>
        /// Every property here declares get before set, and both accessors carry the property's
        /// DispId, which fixes their slot order. A bool crosses as a VARIANT_BOOL, so true arrives
        /// as -1 and false as 0.
        /// </summary>
        [DispId(0x6803000C)]
        bool AutoShowHelp
        {
            [DispId(0x6803000C)]
            get;
            [DispId(0x6803000C)]
            [param: In]
            set;
        }
        #endregion
        #region CheckMark
        /// <summary>
        /// Images must be wrapped as the COM stdole.StdPicture type, because the interface pointer
        /// itself is what is passed in either direction.
        /// </summary>
        [DispId(0x6803000B)]
        stdole.StdPicture CheckMark
        {
            [DispId(0x6803000B)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [param: In, MarshalAs(UnmanagedType.Interface)]
            [DispId(0x6803000B)]
            set;
        }
        #endregion
        #region SetImageList
        /// <summary>
        /// The object must expose IDispatch. Because the argument is [In, Out] by ref, the caller's
        /// variable may hold a different object after the call returns.
        /// </summary>
        [DispId(0x60030023)]
        void SetImageList([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object anImgListControl);
        #endregion
        #region GetImageList
        [DispId(0x60030024)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetImageList();
        #endregion
        #region RegisterWindowMenu
        /// <summary>
        /// The window handle is narrowed to a 32-bit int, so converting an IntPtr with ToInt32
        /// throws OverflowException when the handle does not fit. bStop is marshalled as a VARIANT,
        /// and its default false travels as VT_BOOL.
        /// </summary>
        [DispId(0x60030046)]
        void RegisterWindowMenu([In] int hWindow, [In, Out, MarshalAs(UnmanagedType.Struct), Optional, DefaultParameterValue(false)] ref object bStop);
        #endregion
        #region HighlightStyle
        [DispId(0x6803000A)]
        vlHighlight HighlightStyle
        {
            [DispId(0x6803000A)]
            get;
            [param: In]
            [DispId(0x6803000A)]
            set;
        }
        #endregion
        #region MenuBorder
        [DispId(0x68030009)]
        vlBorder MenuBorder
        {
            [DispId(0x68030009)]
            get;
            [param: In]
            [DispId(0x68030009)]
            set;
        }
        #endregion
        #region GetDefaultPicture
        [DispId(0x6003004D)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPicture([In, MarshalAs(UnmanagedType.BStr)] string sCaption);
        #endregion
        #region GetMeanColor
        /// <summary>
        /// Unlike the colour properties, these parameters are int. A system colour such as
        /// 0x80000005 exceeds int.MaxValue, so it must be passed as unchecked((int)0x80000005u),
        /// which is -2147483643.
        /// </summary>
        [DispId(0x60030053)]
        int GetMeanColor([In] int aColor1, [In] int aColor2);
        #endregion
        #region UseCustomColors
        [DispId(0x68030008)]
        bool UseCustomColors
        {
            [DispId(0x68030008)]
            get;
            [param: In]
            [DispId(0x68030008)]
            set;
        }
        #endregion
        #region MenuBackground
        /// <summary>
        /// An OLE_COLOR is laid out as 0x00BBGGRR, so pure red is 0x000000FF and pure blue is
        /// 0x00FF0000. A high byte of 0x80 marks a system colour index instead of an RGB value.
        /// ColorTranslator.ToOle returns int, so its result needs a cast to uint.
        /// </summary>
        [DispId(0x68030007)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuBackground
        {
            [DispId(0x68030007)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030007)]
            set;
        }
        #endregion
        #region BitmapBackground
        [DispId(0x68030006)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint BitmapBackground
        {
            [DispId(0x68030006)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030006)]
            set;
        }
        #endregion
        #region MenuBarBackground
        [DispId(0x68030005)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuBarBackground
        {
            [DispId(0x68030005)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030005)]
            set;
        }
        #endregion
        #region TextColor
        [DispId(0x68030004)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint TextColor
        {
            [DispId(0x68030004)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030004)]
            set;
        }
        #endregion
        #region DisabledTextColor
        [ComAliasName("stdole.OLE_COLOR")]
        [DispId(0x68030003)]
        uint DisabledTextColor
        {
            [DispId(0x68030003)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030003)]
            set;
        }
        #endregion
        #region HighlightedTextColor
        [DispId(0x68030002)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint HighlightedTextColor
        {
            [DispId(0x68030002)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030002)]
            set;
        }
        #endregion
        #region MenuHighlight
        [DispId(0x68030001)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuHighlight
        {
            [DispId(0x68030001)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030001)]
            set;
        }
        #endregion
        #region MenuHighlightBorder
        [DispId(0x68030000)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuHighlightBorder
        {
            [DispId(0x68030000)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030000)]
            set;
        }
        #endregion
        #region CaptureScreen
        [DispId(0x60030062)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture CaptureScreen();
        #endregion
        /// <summary>
        /// Another reserved run of slots, needed so that RightToLeft lands on its native position
        /// after CaptureScreen.
        /// </summary>
        [SpecialName]
        void _VtblGap533_3();
        #region RightToLeft
        [DispId(0x68030063)]
        bool RightToLeft
        {
            [DispId(0x68030063)]
            get;
            [param: In]
            [DispId(0x68030063)]
            set;
        }
        #endregion
        /// <summary>
        /// Reserved slots that keep GetDefaultPictureEx at its native position.
        /// </summary>
        [SpecialName]
        void _VtblGap538_3();
        #region GetDefaultPictureEx
        /// <summary>
        /// Takes the same caption argument as GetDefaultPicture, plus a vlLanguage value passed as
        /// its underlying integer.
        /// </summary>
        [DispId(0x6003009D)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPictureEx([In, MarshalAs(UnmanagedType.BStr)] string sCaption, [In] vlLanguage eLanguage);
        #endregion
        #region TootipBackground
        /// <summary>
        /// The name must stay as spelled, because early-bound calls depend only on slot order and
        /// late-bound calls only on the DispId.
        /// </summary>
        [ComAliasName("stdole.OLE_COLOR")]
        [DispId(0x6803006A)]
        uint TootipBackground
        {
            [DispId(0x6803006A)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x6803006A)]
            set;
        }
        #endregion
        #region TootipTextColor
        [DispId(0x68030069)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint TootipTextColor
        {
            [DispId(0x68030069)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [param: In, ComAliasName("stdole.OLE_COLOR")]
            [DispId(0x68030069)]
            set;
        }
        #endregion
        #region Language
        [DispId(0x68030068)]
        vlLanguage Language
        {
            [DispId(0x68030068)]
            get;
            [DispId(0x68030068)]
            [param: In]
            set;
        }
        #endregion
        #region ShowTooltip
        [DispId(0x68030067)]
        bool ShowTooltip
        {
            [DispId(0x68030067)]
            get;
            [DispId(0x68030067)]
            [param: In]
            set;
        }
        #endregion
        #region TootipStyle
        [DispId(0x68030066)]
        vlTooltipStyle TootipStyle
        {
            [DispId(0x68030066)]
            get;
            [DispId(0x68030066)]
            [param: In]
            set;
        }
        #endregion
        #region ShowTootipTitle
        /// <summary>
        /// Declared as accessor methods rather than a property, so C# must call them directly, and
        /// the setter needs a variable passed by reference, for example bool v = true;
        /// obj.set_ShowTootipTitle(ref v);.
        /// </summary>
        [SpecialName, DispId(0x68030065), MethodImpl(MethodImplOptions.InternalCall)]
        bool get_ShowTootipTitle();
        [SpecialName, DispId(0x68030065), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ShowTootipTitle([In, Out] ref bool p0);
        #endregion
        #region BackgroundPicture
        [DispId(0x68030064)]
        stdole.StdPicture BackgroundPicture
        {
            [DispId(0x68030064)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [param: In, MarshalAs(UnmanagedType.Interface)]
            [DispId(0x68030064)]
            set;
        }
        #endregion
        /// <summary>
        /// Reserved slots that keep TooltipInitialDelay at its native position.
        /// </summary>
        [SpecialName]
        void _VtblGap556_3();
        #region TooltipInitialDelay
        /// <summary>
        /// A short limits each delay to the range -32768 to 32767. An unchecked cast of a larger
        /// value wraps, so 40000 arrives as -25536.
        /// </summary>
        [DispId(0x680300A2)]
        short TooltipInitialDelay
        {
            [DispId(0x680300A2)]
            get;
            [DispId(0x680300A2)]
            [param: In]
            set;
        }
        #endregion
        #region TooltipReshowDelay
        [DispId(0x680300A1)]
        short TooltipReshowDelay
        {
            [DispId(0x680300A1)]
            get;
            [DispId(0x680300A1)]
            [param: In]
            set;
        }
        #endregion
        #region TooltipAutopopDelay
        [DispId(0x680300A0)]
        short TooltipAutopopDelay
        {
            [DispId(0x680300A0)]
            get;
            [DispId(0x680300A0)]
            [param: In]
            set;
        }
        #endregion
        #region Enabled
        /// <summary>
        /// Uses the same accessor-method pattern as ShowTootipTitle, so enabling means declaring a
        /// bool variable and passing it with ref to set_Enabled.
        /// </summary>
        [SpecialName, DispId(0x6803009F), MethodImpl(MethodImplOptions.InternalCall)]
        bool get_Enabled();
        [SpecialName, DispId(0x6803009F), MethodImpl(MethodImplOptions.InternalCall)]
        void set_Enabled([In, Out] ref bool p0);
        #endregion
        #region HighlightAppearance
        [DispId(0x6803009E)]
        vlHighlightAppearance HighlightAppearance
        {
            [DispId(0x6803009E)]
            get;
            [DispId(0x6803009E)]
            [param: In]
            set;
        }
        #endregion
        /// <summary>
        /// Reserved slots that keep Unicode, the final member, at its native position.
        /// </summary>
        [SpecialName]
        void _VtblGap569_3();
        #region Unicode
        [DispId(0x680300A4)]
        bool Unicode
        {
            [DispId(0x680300A4)]
            get;
            [DispId(0x680300A4)]
            [param: In]
            set;
        }
        #endregion

    }
    /// <summary>
    /// This interface is dual and dispatchable, so early-bound calls use the slots after
    /// IDispatch's own in declared order. FNonExtensible means late-bound callers can reach only
    /// the members listed here.
    /// </summary>
    [ComImport, Guid("67BABC28-5578-4DB7-A18E-E3D164EED738"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CMenuItem
    {
        #region Picture
        /// <summary>
        /// Every member of this interface is an explicit accessor method with no property wrapper,
        /// and each setter takes its value by ref, so callers must pass an assignable variable.
        /// </summary>
        [SpecialName]
        [DispId(0x6803000B)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture get_Picture();
        [SpecialName]
        [DispId(0x6803000B)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_Picture([In, Out, MarshalAs(UnmanagedType.Interface)] ref stdole.StdPicture p0);
        #endregion
        #region PictureBackColor
        /// <summary>
        /// The colour uses the same OLE_COLOR layout as the menu colours, for example 0x00FFFFFF
        /// for white, and is passed as a ref uint.
        /// </summary>
        [SpecialName]
        [DispId(0x6803000A)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        uint get_PictureBackColor();
        [SpecialName]
        [DispId(0x6803000A)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_PictureBackColor([In, Out, ComAliasName("stdole.OLE_COLOR")] ref uint p0);
        #endregion
        #region TooltTipText
        /// <summary>
        /// The text crosses as a BSTR in both directions, and the setter's ref parameter may hand a
        /// different string back to the caller's variable.
        /// </summary>
        [SpecialName]
        [DispId(0x68030026)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_TooltTipText();
        [SpecialName]
        [DispId(0x68030026)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_TooltTipText([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        #endregion
    }
}
#pragma warning restore 1591
