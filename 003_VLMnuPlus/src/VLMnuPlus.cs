/*
 * Declares managed views of a COM menu component so .NET code can call it through COM interop: an
 * interface that reads one menu entry, and a creatable class for the component itself. No member
 * has a managed body. Each call is forwarded by the runtime to the COM object, which is matched by
 * GUID, and late-bound calls are matched by dispatch ID. Accessors whose setters take a
 * by-reference argument appear as paired get_/set_ methods rather than properties. None of the
 * shown code enforces an order of calls.
 */
namespace VLMnuPlus {
    using System.Runtime.InteropServices;

    /// <summary>
    /// Interface for reading one menu entry. As a ComImport interface with no InterfaceType
    /// attribute, the runtime treats it as dual, and its vtable slots follow declaration order.
    /// Reordering, inserting or removing members therefore misroutes early-bound calls even when
    /// the dispatch IDs stay the same. TypeLibType value 0x10 is the hidden flag. A cast from an
    /// object fails with InvalidCastException when the object does not expose this GUID.
    /// </summary>
    [ComImport()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(0x0010)]
    [GuidAttribute("1390152F-16EE-40D4-AF30-AA4041372FB5")]
    public interface CMenuItem___v1 {

        /// <summary>
        /// The font comes back as a stdole.StdFont interface pointer. No setter is declared here;
        /// the class has separate get and set methods for the caption and shortcut fonts.
        /// </summary>
        [DispIdAttribute(1745027099)]
        stdole.StdFont CaptionFont {
            // Each accessor repeats its property's dispatch ID, and the two must stay equal so
            // late-bound IDispatch calls reach the same member.
            [DispIdAttribute(1745027099)]
            [return: MarshalAsAttribute(UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027098)]
        stdole.StdFont ShortcutFont {
            [DispIdAttribute(1745027098)]
            [return: MarshalAsAttribute(UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// The boolean flags in this run are read-only and, on a COM interface, are marshaled as
        /// VARIANT_BOOL by default.
        /// </summary>
        [DispIdAttribute(1745027097)]
        bool HasSubMenus {
            [DispIdAttribute(1745027097)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027096)]
        bool IsTopLevel {
            [DispIdAttribute(1745027096)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027094)]
        bool IsSeparator {
            [DispIdAttribute(1745027094)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Strings cross as BSTRs, and the marshaler copies each one into a managed string and
        /// frees the BSTR, so the caller has nothing to release.
        /// </summary>
        [DispIdAttribute(1745027091)]
        string ShortcutText {
            [DispIdAttribute(1745027091)]
            [return: MarshalAsAttribute(UnmanagedType.BStr)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027090)]
        string Caption {
            [DispIdAttribute(1745027090)]
            [return: MarshalAsAttribute(UnmanagedType.BStr)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027089)]
        bool Disabled {
            [DispIdAttribute(1745027089)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027088)]
        bool Checked {
            [DispIdAttribute(1745027088)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Handles are declared as 32-bit ints. Convert them to IntPtr before passing them to Win32
        /// calls that take handle types.
        /// </summary>
        [DispIdAttribute(1745027087)]
        int hwnd {
            [DispIdAttribute(1745027087)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027086)]
        int hMenu {
            [DispIdAttribute(1745027086)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027085)]
        int MenuId {
            [DispIdAttribute(1745027085)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027084)]
        int ParentMenuId {
            [DispIdAttribute(1745027084)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Picture is split into get_ and set_ methods marked SpecialName because its setter takes
        /// the value by reference, which a C# property setter cannot. Callers must pass a variable,
        /// and since the parameter is [In][Out], the component may replace the reference that
        /// variable holds.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        [DispIdAttribute(1745027083)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        stdole.StdPicture get_Picture();
        [System.Runtime.CompilerServices.SpecialName]
        [DispIdAttribute(1745027083)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_Picture([In] [Out] [MarshalAsAttribute(UnmanagedType.Interface)] ref stdole.StdPicture p0);

        /// <summary>
        /// The ComAliasName marks this uint as an OLE_COLOR. Values with the high bit set, such as
        /// 0x8000000F (2147483663), do not fit a signed int without an unchecked cast.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        [DispIdAttribute(1745027082)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        uint get_PictureBackColor();
        /// <summary>
        /// Same by-reference setter pattern as set_Picture, so pass a local uint rather than a
        /// literal.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        [DispIdAttribute(1745027082)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_PictureBackColor([In] [Out] [ComAliasName("stdole.OLE_COLOR")] ref uint p0);

        [DispIdAttribute(1745027081)]
        string MenuText {
            [DispIdAttribute(1745027081)]
            [return: MarshalAsAttribute(UnmanagedType.BStr)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Caption and shortcut text each get their own read-only width and height, and the shown
        /// code fixes no unit for them.
        /// </summary>
        [DispIdAttribute(1745027080)]
        int ShortcutTextWidth {
            [DispIdAttribute(1745027080)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027079)]
        int ShortcutTextHeight {
            [DispIdAttribute(1745027079)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027078)]
        int CaptionTextWidth {
            [DispIdAttribute(1745027078)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027077)]
        int CaptionTextHeight {
            [DispIdAttribute(1745027077)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027076)]
        int Position {
            [DispIdAttribute(1745027076)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027074)]
        bool IsFirst {
            [DispIdAttribute(1745027074)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        [DispIdAttribute(1745027072)]
        bool IsLast {
            [DispIdAttribute(1745027072)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Another split accessor with a by-reference BSTR setter. The string is marshaled in both
        /// directions, so the caller's variable may hold different text after the call.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        [DispIdAttribute(1745027110)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_TooltTipText();
        [System.Runtime.CompilerServices.SpecialName]
        [DispIdAttribute(1745027110)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_TooltTipText([In] [Out] [MarshalAsAttribute(UnmanagedType.BStr)] ref string p0);

        /// <summary>
        /// Unlike the members above, Language and Unicode have ordinary [In] setters. They are
        /// therefore declared as C# properties and can be assigned directly.
        /// </summary>
        [DispIdAttribute(1745027104)]
        vlLanguage Language {
            [DispIdAttribute(1745027104)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(1745027104)]
            [param: In]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }

        [DispIdAttribute(1745027111)]
        bool Unicode {
            [DispIdAttribute(1745027111)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(1745027111)]
            [param: In]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
    }
    
    /// <summary>
    /// Calling new on this class makes the runtime create the COM object registered under this GUID
    /// and wrap it in a runtime-callable wrapper. Creation throws COMException if the class is not
    /// registered. ClassInterfaceType.None means no automatic class interface is generated, and
    /// TypeLibType 32 is the control flag. ComSourceInterfaces names the event interface as a
    /// null-separated list that ends in a double null, and event handlers are wired through it.
    /// </summary>
    [ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("DBF30C95-CAF3-11D5-84FF-0050BA3D926D")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(32)))]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("VLMnuPlus.__VLMenuPlus\0\0")]
    public partial class VLMenuPlusClass : _VLMenuPlus, VLMenuPlus, __VLMenuPlus_Event, _cSubclassListener {

        /// <summary>
        /// Every method in this class is virtual extern with InternalCall, so the body runs in the
        /// component. String parameters marked [In] are marshaled to the component only, and any
        /// change it makes is not copied back.
        /// </summary>
        [DispIdAttribute(1610809358)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AddMessage([In] [MarshalAsAttribute(UnmanagedType.BStr)] string sCaption, [In] [MarshalAsAttribute(UnmanagedType.BStr)] string sHelpMessage);

        [DispIdAttribute(1610809359)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AddCompositeMessage([In] [MarshalAsAttribute(UnmanagedType.BStr)] string sComposite);

        [DispIdAttribute(1610809360)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RemoveMessage([In] [MarshalAsAttribute(UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// The result is a new managed string built from the component's returned BSTR. The
        /// argument is [In], so the caller's string is never altered.
        /// </summary>
        [DispIdAttribute(1610809371)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        public virtual extern string GetCleanCaption([In] [MarshalAsAttribute(UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// -552 is the standard OLE dispatch ID for an about-box method, which is what lets
        /// containers invoke it without knowing the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowAboutBox();

        /// <summary>
        /// Caption and shortcut fonts each have a getter and a setter that take or return StdFont
        /// interface pointers rather than managed Font objects.
        /// </summary>
        [DispIdAttribute(1610809374)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern stdole.StdFont GetMenuCaptionFont();

        [DispIdAttribute(1610809375)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetMenuCaptionFont([In] [MarshalAsAttribute(UnmanagedType.Interface)] stdole.StdFont aFont);

        [DispIdAttribute(1610809376)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern stdole.StdFont GetMenuShortcutFont();

        [DispIdAttribute(1610809377)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetMenuShortcutFont([In] [MarshalAsAttribute(UnmanagedType.Interface)] stdole.StdFont aFont);

        /// <summary>
        /// The argument is marshaled as IDispatch, so it must be an automation-capable COM object.
        /// It is passed by reference, so supply a variable, which the component may overwrite.
        /// GetImageList returns the value as an IDispatch-backed object.
        /// </summary>
        [DispIdAttribute(1610809379)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetImageList([In] [Out] [MarshalAsAttribute(UnmanagedType.IDispatch)] ref object anImgListControl);

        [DispIdAttribute(1610809380)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.IDispatch)]
        public virtual extern object GetImageList();

        /// <summary>
        /// bStop is marshaled as a VARIANT. When it is omitted, DefaultParameterValue supplies
        /// false. Because it is [In][Out], the component can write a different value back into the
        /// caller's variable.
        /// </summary>
        [DispIdAttribute(1610809414)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RegisterWindowMenu([In] int hWindow, [In] [Out] [Optional] [DefaultParameterValue(false)] [MarshalAsAttribute(UnmanagedType.Struct)] ref object bStop);

        /// <summary>
        /// This takes only a caption, while GetDefaultPictureEx below also takes an explicit
        /// vlLanguage. Both return a StdPicture interface.
        /// </summary>
        [DispIdAttribute(1610809421)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture GetDefaultPicture([In] [MarshalAsAttribute(UnmanagedType.BStr)] string sCaption);

        /// <summary>
        /// The colours here are plain ints, not OLE_COLOR like PictureBackColor, so a uint read
        /// from a menu entry needs an unchecked cast first. For example, 2147483663 becomes
        /// -2147483633.
        /// </summary>
        [DispIdAttribute(1610809427)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int GetMeanColor([In] int aColor1, [In] int aColor2);

        /// <summary>
        /// This takes no arguments and returns the image as a StdPicture interface. The wrapper
        /// keeps a COM reference until it is released or collected.
        /// </summary>
        [DispIdAttribute(1610809442)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture CaptureScreen();

        [DispIdAttribute(1610809501)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture GetDefaultPictureEx([In] [MarshalAsAttribute(UnmanagedType.BStr)] string sCaption, [In] vlLanguage eLanguage);

        /// <summary>
        /// Same split-accessor pattern as Picture: the setter's ref bool rules out a property, so
        /// write through a local variable.
        /// </summary>
        [DispIdAttribute(1745027173)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool get_ShowTootipTitle();

        [DispIdAttribute(1745027173)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void set_ShowTootipTitle([In] [Out] ref bool p0);

        [DispIdAttribute(1745027231)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool get_Enabled();

        /// <summary>
        /// The flag is passed by reference and [In][Out], so the variable given may hold a changed
        /// value after the call returns.
        /// </summary>
        [DispIdAttribute(1745027231)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void set_Enabled([In] [Out] ref bool p0);

        /// <summary>
        /// This is the only member with no DispId attribute. Its four int arguments are [In] only,
        /// while bRouteToOriginal is passed by reference so the component can return a second
        /// result alongside the int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int WindowMsgListener([In] int hwnd, [In] int Msg, [In] int wParam, [In] int lParam, [In] [Out] ref bool bRouteToOriginal);
    }
}
