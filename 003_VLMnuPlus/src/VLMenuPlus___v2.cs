/*
 * Declares the managed view of a COM menu-styling object. .NET code holds a reference of this
 * interface type, and every call is forwarded to the COM component, which keeps all the state
 * behind it: colours, fonts, pictures, help messages and tooltip settings. Strings cross as BSTR,
 * colours as OLE_COLOR values carried in uint, and pictures and fonts as stdole objects.
 * Registering a window's menu is a separate call that takes the window's handle. Each property's
 * getter and setter share one DispId, so late-bound callers reach the same member.
 */
namespace VLMnuPlus
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// ComImport means no .NET body exists. With no InterfaceType attribute the interface is
    /// treated as dual, so early-bound calls use vtable slots in declaration order. Moving, adding
    /// or removing a member shifts every later slot and breaks calls into the component.
    /// </summary>
    [ComImport()]
    [TypeLibType(((short)(16)))]
    [Guid("86617BBE-A86A-4B15-B93F-95BB802DE513")]
    public interface VLMenuPlus___v2
    {
        
        /// <summary>
        /// The caption string is the key that AddMessage and RemoveMessage share, so RemoveMessage
        /// must be given the same caption that was added.
        /// </summary>
        [DispId(1610809358)]
        void AddMessage([In()] [MarshalAs(UnmanagedType.BStr)] string sCaption, [In()] [MarshalAs(UnmanagedType.BStr)] string sHelpMessage);
        
        [DispId(1610809359)]
        void AddCompositeMessage([In()] [MarshalAs(UnmanagedType.BStr)] string sComposite);
        
        [DispId(1610809360)]
        void RemoveMessage([In()] [MarshalAs(UnmanagedType.BStr)] string sCaption);
        
        /// <summary>
        /// Takes and returns the caption as a BSTR. The result comes back as a separate .NET
        /// string, so the argument passed in is left as it was.
        /// </summary>
        [DispId(1610809371)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCleanCaption([In()] [MarshalAs(UnmanagedType.BStr)] string sCaption);
        
        /// <summary>
        /// -552 is the standard OLE dispatch id for an about box, so containers that look for that
        /// id find this method.
        /// </summary>
        [DispId(-552)]
        void ShowAboutBox();
        
        /// <summary>
        /// The caption and shortcut fonts are exposed as Get/Set method pairs with consecutive
        /// DispIds rather than as properties, so .NET callers see two methods for each font.
        /// </summary>
        [DispId(1610809374)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdFont GetMenuCaptionFont();
        
        [DispId(1610809375)]
        void SetMenuCaptionFont([In()] [MarshalAs(UnmanagedType.Interface)] stdole.StdFont aFont);
        
        [DispId(1610809376)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdFont GetMenuShortcutFont();
        
        [DispId(1610809377)]
        void SetMenuShortcutFont([In()] [MarshalAs(UnmanagedType.Interface)] stdole.StdFont aFont);
        
        /// <summary>
        /// The setter marshals bool as VARIANT_BOOL, the COM form in which true is -1 and false is
        /// 0. The same marking recurs on every bool property setter here.
        /// </summary>
        [DispId(1745027084)]
        bool AutoShowHelp
        {
            [DispId(1745027084)]
            get;
            [DispId(1745027084)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        [DispId(1745027083)]
        stdole.StdPicture CheckMark
        {
            [DispId(1745027083)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(1745027083)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        
        /// <summary>
        /// The image list goes in as IDispatch by reference, so the component may write a different
        /// object back into the caller's variable. A variable must be passed, and GetImageList
        /// returns the list as an untyped object.
        /// </summary>
        [DispId(1610809379)]
        void SetImageList([In()] [Out()] [MarshalAs(UnmanagedType.IDispatch)] ref object anImgListControl);
        
        [DispId(1610809380)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetImageList();
        
        /// <summary>
        /// hWindow is the window handle as a 32-bit int, so an IntPtr handle must be narrowed
        /// first, for example with handle.ToInt32(). bStop travels as a VARIANT by reference and
        /// defaults to false when omitted; if the component changes it, the caller sees the new
        /// value in its variable.
        /// </summary>
        [DispId(1610809414)]
        void RegisterWindowMenu([In()] int hWindow, [Optional()] [DefaultParameterValue(false)] [In()] [Out()] [MarshalAs(UnmanagedType.Struct)] ref object bStop);
        
        [DispId(1745027082)]
        vlHighlight HighlightStyle
        {
            [DispId(1745027082)]
            get;
            [DispId(1745027082)]
            [param: In()]
            set;
        }
        
        [DispId(1745027081)]
        vlBorder MenuBorder
        {
            [DispId(1745027081)]
            get;
            [DispId(1745027081)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Looks up a default picture by caption. GetDefaultPictureEx does the same lookup but
        /// takes a vlLanguage as well.
        /// </summary>
        [DispId(1610809421)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPicture([In()] [MarshalAs(UnmanagedType.BStr)] string sCaption);
        
        /// <summary>
        /// Both colours and the result are int, while the colour properties are uint OLE_COLOR
        /// values. A value above int.MaxValue must therefore be cast with unchecked((int)x) before
        /// it is passed.
        /// </summary>
        [DispId(1610809427)]
        int GetMeanColor([In()] int aColor1, [In()] int aColor2);
        
        [DispId(1745027080)]
        bool UseCustomColors
        {
            [DispId(1745027080)]
            get;
            [DispId(1745027080)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        /// <summary>
        /// Colour properties carry OLE_COLOR as uint, aliased to stdole.OLE_COLOR so that
        /// type-library tools show the colour type. The value is the raw 32-bit colour and is not
        /// converted to System.Drawing.Color.
        /// </summary>
        [DispId(1745027079)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuBackground
        {
            [DispId(1745027079)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027079)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027078)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint BitmapBackground
        {
            [DispId(1745027078)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027078)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027077)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuBarBackground
        {
            [DispId(1745027077)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027077)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027076)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint TextColor
        {
            [DispId(1745027076)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027076)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027075)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint DisabledTextColor
        {
            [DispId(1745027075)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027075)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027074)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint HighlightedTextColor
        {
            [DispId(1745027074)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027074)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027073)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuHighlight
        {
            [DispId(1745027073)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027073)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027072)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint MenuHighlightBorder
        {
            [DispId(1745027072)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027072)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// Returns a new StdPicture object. The caller holds a COM reference to it and can release
        /// it with Marshal.ReleaseComObject when done.
        /// </summary>
        [DispId(1610809442)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture CaptureScreen();
        [DispId(1745027171)]
        bool RightToLeft
        {
            [DispId(1745027171)]
            get;
            [DispId(1745027171)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        [DispId(1610809501)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPictureEx([In()] [MarshalAs(UnmanagedType.BStr)] string sCaption, [In()] vlLanguage eLanguage);
        
        [DispId(1745027178)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint TootipBackground
        {
            [DispId(1745027178)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027178)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027177)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint TootipTextColor
        {
            [DispId(1745027177)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [DispId(1745027177)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [DispId(1745027176)]
        vlLanguage Language
        {
            [DispId(1745027176)]
            get;
            [DispId(1745027176)]
            [param: In()]
            set;
        }
        
        [DispId(1745027175)]
        bool ShowTooltip
        {
            [DispId(1745027175)]
            get;
            [DispId(1745027175)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        [DispId(1745027174)]
        vlTooltipStyle TootipStyle
        {
            [DispId(1745027174)]
            get;
            [DispId(1745027174)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// ShowTootipTitle is declared as two methods rather than a property because its setter
        /// takes the value by ref, which a C# property setter cannot do. Both methods share one
        /// DispId, so late-bound callers still see one property. Call the setter with a variable,
        /// e.g. var on = true; set_ShowTootipTitle(ref on);
        /// </summary>
        [DispId(1745027173)]
        bool get_ShowTootipTitle();
        
        [DispId(1745027173)]
        void set_ShowTootipTitle([In()] [Out()] ref bool value);
        
        [DispId(1745027172)]
        stdole.StdPicture BackgroundPicture
        {
            [DispId(1745027172)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(1745027172)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        /// <summary>
        /// The three tooltip delays are 16-bit, so their values must lie within -32768 to 32767.
        /// </summary>
        [DispId(1745027234)]
        short TooltipInitialDelay
        {
            [DispId(1745027234)]
            get;
            [DispId(1745027234)]
            [param: In()]
            set;
        }
        
        [DispId(1745027233)]
        short TooltipReshowDelay
        {
            [DispId(1745027233)]
            get;
            [DispId(1745027233)]
            [param: In()]
            set;
        }
        
        [DispId(1745027232)]
        short TooltipAutopopDelay
        {
            [DispId(1745027232)]
            get;
            [DispId(1745027232)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Enabled follows the same split get/set pattern as ShowTootipTitle, with the value passed
        /// to the setter by ref.
        /// </summary>
        [DispId(1745027231)]
        bool get_Enabled();
        
        [DispId(1745027231)]
        void set_Enabled([In()] [Out()] ref bool value);
        
        [DispId(1745027230)]
        vlHighlightAppearance HighlightAppearance
        {
            [DispId(1745027230)]
            get;
            [DispId(1745027230)]
            [param: In()]
            set;
        }
        /// <summary>
        /// As the last member, Unicode occupies the final vtable slot, and every earlier slot
        /// depends on the declaration order above it.
        /// </summary>
        [DispId(1745027236)]
        bool Unicode
        {
            [DispId(1745027236)]
            get;
            [DispId(1745027236)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
    }
}
