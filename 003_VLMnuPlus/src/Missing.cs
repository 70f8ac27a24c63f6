// These are the declarations that the interop files name but do not hold. They are written the way
// a type-library import declares them:
// * the sink interface __VLMenuPlus (IID from the bytes in __VLMenuPlus_EventProvider.Init), its six
//   delegates and the event interface __VLMenuPlus_Event. Signatures and parameter names are those
//   of __VLMenuPlus_SinkHelper. The DispIds are inferred: in vbSendMail and CalmeZa the sink helper
//   lists the events in reverse DispId order, so here SetMenuItemAttributes = 1 ... ClearMenuHelp = 6;
// * the default interface _VLMenuPlus with the 20 members VLMenuPlusClass implements for it, the
//   coclass interface VLMenuPlus, and _cSubclassListener (WindowMsgListener). Their GUIDs are not
//   given anywhere and were made up here. _cSubclassListener is IUnknown-based because the class
//   member implementing it has no DispId (as with IProxy_ITunerEvents in CalmeZa);
// * the coclass interface CMenuItem (GUID of its default interface _CMenuItem);
// * the enums vlHighlight, vlBorder, vlLanguage, vlTooltipStyle, vlHighlightAppearance and
//   vlDrawStage. No file names any of their members, so they are declared without members;
// * the events VLMenuPlusClass must carry for __VLMenuPlus_Event, the provider's implementation of
//   them (forwarding to its add_/remove_ methods) and the Finalize() its Dispose calls.
namespace VLMnuPlus
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Declares the .NET interop face of a COM component and its events. The dispatch interface
    /// __VLMenuPlus lists the six methods the component calls on connected sinks, each has a
    /// matching delegate, and __VLMenuPlus_Event routes handler subscriptions to
    /// __VLMenuPlus_EventProvider. The coclass interface VLMenuPlus, created as VLMenuPlusClass,
    /// joins the default interface _VLMenuPlus and its methods and accessors with those events.
    /// _cSubclassListener is a vtable-only interface with one window-message callback, CMenuItem is
    /// the argument of every sink method except ClearMenuHelp, and six enums have no named values.
    /// The provider forwards each event to its add_/remove_ methods and tears its sinks down in
    /// Finalize under a lock.
    /// </summary>
    [ComImport]
    [Guid("315C5586-5EFF-4F39-9358-43755A741843")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType((short)4240)]
    public interface __VLMenuPlus
    {
        /// <summary>
        /// Each sink method's DispId must equal the one the component uses when it fires the event.
        /// A wrong number leaves only that handler uncalled while the others still work.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetMenuItemAttributes([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j);

        /// <summary>
        /// k and l are [In, Out] by reference. A handler can change both integers, and the new
        /// values are marshaled back to the component when the call returns.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetMenuItemSize([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In, Out] ref int k, [In, Out] ref int l);

        /// <summary>
        /// Booleans in this IDispatch interface travel as VARIANT_BOOL. Because o is passed by
        /// reference, a handler's change to it goes back to the component.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DrawMenuItem([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In] int k, [In] bool l, [In] int m, [In] int n, [In, Out] ref bool o);

        /// <summary>
        /// vlDrawStage has no named members, so the stage arrives as a bare number. Handlers can
        /// only compare it after a cast, for example (int)o == 0.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DrawMenuItemEx([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In] int k, [In] bool l, [In] int m, [In] int n, [In] vlDrawStage o, [In, Out] ref bool p);

        /// <summary>
        /// k is an in/out BSTR: the handler may replace the string, and the replacement is sent
        /// back as a new BSTR. A null string goes back as a null BSTR.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ShowMenuHelp([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string k);

        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ClearMenuHelp();
    }

    /// <summary>
    /// ComVisible(false) keeps these delegates out of the assembly's COM view. Each delegate's
    /// parameter list and marshaling must stay equal to the sink method of the same name.
    /// </summary>
    [ComVisible(false)]
    public delegate void __VLMenuPlus_SetMenuItemAttributesEventHandler([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j);

    [ComVisible(false)]
    public delegate void __VLMenuPlus_SetMenuItemSizeEventHandler([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In, Out] ref int k, [In, Out] ref int l);

    [ComVisible(false)]
    public delegate void __VLMenuPlus_DrawMenuItemEventHandler([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In] int k, [In] bool l, [In] int m, [In] int n, [In, Out] ref bool o);

    [ComVisible(false)]
    public delegate void __VLMenuPlus_DrawMenuItemExEventHandler([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In] int k, [In] bool l, [In] int m, [In] int n, [In] vlDrawStage o, [In, Out] ref bool p);

    [ComVisible(false)]
    public delegate void __VLMenuPlus_ShowMenuHelpEventHandler([In, MarshalAs(UnmanagedType.Interface)] CMenuItem j, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string k);

    [ComVisible(false)]
    public delegate void __VLMenuPlus_ClearMenuHelpEventHandler();

    /// <summary>
    /// A handler added through this interface goes to the provider's explicit event implementations
    /// below. The six events carry no DispIds; those come from __VLMenuPlus.
    /// </summary>
    [ComEventInterface(typeof(__VLMenuPlus), typeof(__VLMenuPlus_EventProvider))]
    [TypeLibType((short)16)]
    [ComVisible(false)]
    public interface __VLMenuPlus_Event
    {
        event __VLMenuPlus_SetMenuItemAttributesEventHandler SetMenuItemAttributes;
        event __VLMenuPlus_SetMenuItemSizeEventHandler SetMenuItemSize;
        event __VLMenuPlus_DrawMenuItemEventHandler DrawMenuItem;
        event __VLMenuPlus_DrawMenuItemExEventHandler DrawMenuItemEx;
        event __VLMenuPlus_ShowMenuHelpEventHandler ShowMenuHelp;
        event __VLMenuPlus_ClearMenuHelpEventHandler ClearMenuHelp;
    }

    /// <summary>
    /// Without an InterfaceType attribute, a ComImport interface is dual. Early-bound calls
    /// therefore go through the vtable in declaration order after the IDispatch slots, so
    /// reordering, inserting or removing a member shifts every later slot. Late-bound calls use
    /// only the DispIds.
    /// </summary>
    [ComImport]
    [Guid("16F32823-6A00-4594-8CC0-5C5B6769785C")]
    [TypeLibType((short)4304)]
    public interface _VLMenuPlus
    {
        [DispId(1610809358)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddMessage([In] [MarshalAs(UnmanagedType.BStr)] string sCaption, [In] [MarshalAs(UnmanagedType.BStr)] string sHelpMessage);

        [DispId(1610809359)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddCompositeMessage([In] [MarshalAs(UnmanagedType.BStr)] string sComposite);

        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveMessage([In] [MarshalAs(UnmanagedType.BStr)] string sCaption);

        [DispId(1610809371)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCleanCaption([In] [MarshalAs(UnmanagedType.BStr)] string sCaption);

        [DispId(-552)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowAboutBox();

        [DispId(1610809374)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdFont GetMenuCaptionFont();

        [DispId(1610809375)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetMenuCaptionFont([In] [MarshalAs(UnmanagedType.Interface)] stdole.StdFont aFont);

        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdFont GetMenuShortcutFont();

        [DispId(1610809377)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetMenuShortcutFont([In] [MarshalAs(UnmanagedType.Interface)] stdole.StdFont aFont);

        /// <summary>
        /// The image list goes out as an IDispatch pointer by reference. The object passed must
        /// support IDispatch, and the caller's variable may be replaced on return.
        /// </summary>
        [DispId(1610809379)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetImageList([In] [Out] [MarshalAs(UnmanagedType.IDispatch)] ref object anImgListControl);

        [DispId(1610809380)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetImageList();

        /// <summary>
        /// bStop is marshaled by reference as a VARIANT and is optional, with a default of false.
        /// hWindow is a 32-bit integer, so a window handle passed here must fit in 32 bits.
        /// </summary>
        [DispId(1610809414)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RegisterWindowMenu([In] int hWindow, [In] [Out] [Optional] [DefaultParameterValue(false)] [MarshalAs(UnmanagedType.Struct)] ref object bStop);

        [DispId(1610809421)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPicture([In] [MarshalAs(UnmanagedType.BStr)] string sCaption);

        [DispId(1610809427)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetMeanColor([In] int aColor1, [In] int aColor2);

        [DispId(1610809442)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture CaptureScreen();

        [DispId(1610809501)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        stdole.StdPicture GetDefaultPictureEx([In] [MarshalAs(UnmanagedType.BStr)] string sCaption, [In] vlLanguage eLanguage);

        /// <summary>
        /// ShowTootipTitle is declared as a SpecialName get_/set_ method pair rather than a C#
        /// property. Both halves share DispId 1745027173, and the setter takes its value by
        /// reference. The name's spelling is part of the signature VLMenuPlusClass implements, so
        /// it stays as it stands.
        /// </summary>
        [DispId(1745027173)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_ShowTootipTitle();

        [DispId(1745027173)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_ShowTootipTitle([In] [Out] ref bool p0);

        [DispId(1745027231)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_Enabled();

        [DispId(1745027231)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_Enabled([In] [Out] ref bool p0);
    }

    /// <summary>
    /// This interface shares _VLMenuPlus's GUID, so a cast to either asks the COM object for the
    /// same interface. CoClass makes `new VLMenuPlus()` create a VLMenuPlusClass.
    /// </summary>
    [ComImport]
    [Guid("16F32823-6A00-4594-8CC0-5C5B6769785C")]
    [CoClass(typeof(VLMenuPlusClass))]
    public interface VLMenuPlus : _VLMenuPlus, __VLMenuPlus_Event
    {
    }

    /// <summary>
    /// Being IUnknown-based, this interface is called through the vtable with no IDispatch, so
    /// WindowMsgListener's position and exact signature fix the call. bRouteToOriginal is in/out,
    /// which lets the implementer hand a flag back to the caller.
    /// </summary>
    [ComImport]
    [Guid("E18F49D8-C3F1-4C16-ABAA-6EEBC8073C09")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface _cSubclassListener
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        int WindowMsgListener([In] int hwnd, [In] int Msg, [In] int wParam, [In] int lParam, [In] [Out] ref bool bRouteToOriginal);
    }

    /// <summary>
    /// CMenuItem takes its GUID from _CMenuItem, so a CMenuItem received in a sink method and a
    /// _CMenuItem are the same COM interface. CoClass maps `new CMenuItem()` to CMenuItemClass.
    /// </summary>
    [ComImport]
    [Guid("67BABC28-5578-4DB7-A18E-E3D164EED738")]
    [CoClass(typeof(CMenuItemClass))]
    public interface CMenuItem : _CMenuItem
    {
    }

    /// <summary>
    /// An enum with no members still has int as its underlying type, so any int can be cast to it
    /// and its default value is 0. The same holds for the five enums below.
    /// </summary>
    public enum vlHighlight
    {
    }

    public enum vlBorder
    {
    }

    public enum vlLanguage
    {
    }

    public enum vlTooltipStyle
    {
    }

    public enum vlHighlightAppearance
    {
    }

    public enum vlDrawStage
    {
    }

    public partial class VLMenuPlusClass
    {
        /// <summary>
        /// These six events let VLMenuPlusClass satisfy __VLMenuPlus_Event through VLMenuPlus.
        /// Their names and delegate types must match the interface exactly.
        /// </summary>
        public virtual extern event __VLMenuPlus_SetMenuItemAttributesEventHandler SetMenuItemAttributes;
        public virtual extern event __VLMenuPlus_SetMenuItemSizeEventHandler SetMenuItemSize;
        public virtual extern event __VLMenuPlus_DrawMenuItemEventHandler DrawMenuItem;
        public virtual extern event __VLMenuPlus_DrawMenuItemExEventHandler DrawMenuItemEx;
        public virtual extern event __VLMenuPlus_ShowMenuHelpEventHandler ShowMenuHelp;
        public virtual extern event __VLMenuPlus_ClearMenuHelpEventHandler ClearMenuHelp;
    }

    internal sealed partial class __VLMenuPlus_EventProvider
    {
        /// <summary>
        /// In this explicit implementation, each accessor passes the handler unchanged to the
        /// provider's own add_ or remove_ method for the same event. This block keeps no state.
        /// </summary>
        event __VLMenuPlus_SetMenuItemAttributesEventHandler __VLMenuPlus_Event.SetMenuItemAttributes
        {
            add { add_SetMenuItemAttributes(value); }
            remove { remove_SetMenuItemAttributes(value); }
        }

        event __VLMenuPlus_SetMenuItemSizeEventHandler __VLMenuPlus_Event.SetMenuItemSize
        {
            add { add_SetMenuItemSize(value); }
            remove { remove_SetMenuItemSize(value); }
        }

        event __VLMenuPlus_DrawMenuItemEventHandler __VLMenuPlus_Event.DrawMenuItem
        {
            add { add_DrawMenuItem(value); }
            remove { remove_DrawMenuItem(value); }
        }

        event __VLMenuPlus_DrawMenuItemExEventHandler __VLMenuPlus_Event.DrawMenuItemEx
        {
            add { add_DrawMenuItemEx(value); }
            remove { remove_DrawMenuItemEx(value); }
        }

        event __VLMenuPlus_ShowMenuHelpEventHandler __VLMenuPlus_Event.ShowMenuHelp
        {
            add { add_ShowMenuHelp(value); }
            remove { remove_ShowMenuHelp(value); }
        }

        event __VLMenuPlus_ClearMenuHelpEventHandler __VLMenuPlus_Event.ClearMenuHelp
        {
            add { add_ClearMenuHelp(value); }
            remove { remove_ClearMenuHelp(value); }
        }

        // Dispose() calls this.Finalize() directly, which C# allows only for a method of that name
        // declared here (warning CS0465). Unadvises every sink and releases the connection point.
        private void Finalize()
        {
            // The lock statement on the provider releases the monitor even when the body throws.
            // It also serializes teardown with any other code locking the same object.
            lock (this)
            {
                try
                {
                    // This field is null after an earlier Finalize, since the fields are reset
                    // below, so a repeated call does nothing.
                    if (m_ConnectionPoint != null)
                    {
                        // A null sink list, an element that is not a __VLMenuPlus_SinkHelper, or a
                        // failing Unadvise throws. The empty catch swallows it, which ends the
                        // loop and leaves later sinks advised and the connection point unreleased.
                        int count = m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[i];
                            // Unadvise takes the cookie stored in each sink helper, which
                            // identifies that sink's connection.
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        }
                        // After the wrapper is released, both fields are set to null, which marks
                        // the provider as torn down for the check above.
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                }
                catch (System.Exception)
                {
                }
            }
        }
    }
}
