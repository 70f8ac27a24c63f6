/*
 * Connects a COM menu component's outgoing events to .NET delegates, and declares the COM types
 * through which a handler reads and changes one menu item. When a handler is added, the provider
 * gets one event connection point from the component, creating it on first use. It then registers
 * a new sink that carries just that delegate, and the component calls the sink's methods, which
 * forward to the delegate. Each sink keeps the cookie from registration so removal can unregister
 * exactly that sink. Removing the last sink releases the connection point, so the next add starts
 * over. The menu-item types are bound to the component at run time, so their members have no
 * managed bodies.
 */
namespace VLMnuPlus {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using stdole;

    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __VLMenuPlus_SinkHelper : VLMnuPlus.__VLMenuPlus {
        /// <summary>
        /// The provider sets these fields after the sink is registered. A null field means this
        /// sink ignores that event.
        /// </summary>
        public __VLMenuPlus_ClearMenuHelpEventHandler m_ClearMenuHelpDelegate;
        public __VLMenuPlus_ShowMenuHelpEventHandler m_ShowMenuHelpDelegate;
        public __VLMenuPlus_DrawMenuItemExEventHandler m_DrawMenuItemExDelegate;
        public __VLMenuPlus_DrawMenuItemEventHandler m_DrawMenuItemDelegate;
        public __VLMenuPlus_SetMenuItemSizeEventHandler m_SetMenuItemSizeDelegate;
        public __VLMenuPlus_SetMenuItemAttributesEventHandler m_SetMenuItemAttributesDelegate;
        /// <summary>
        /// Cookie returned when this sink was registered. The provider passes it to Unadvise to
        /// disconnect exactly this sink. It stays zero until registration.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Every callback checks for null first, because a sink carries only one handler while the
        /// component may call any method of the interface.
        /// </summary>
        public void ClearMenuHelp() {
            if (m_ClearMenuHelpDelegate != null)
                m_ClearMenuHelpDelegate();
        }
        
        /// <summary>
        /// The string is passed by reference, so text the handler assigns goes back to the
        /// component.
        /// </summary>
        public void ShowMenuHelp(VLMnuPlus.CMenuItem j, ref string k) {
            if (m_ShowMenuHelpDelegate != null)
                m_ShowMenuHelpDelegate(j, ref k);
        }
        
        /// <summary>
        /// Arguments are forwarded unchanged and in order. The trailing ref bool carries the
        /// handler's value back to the component.
        /// </summary>
        public void DrawMenuItemEx(VLMnuPlus.CMenuItem j, int k, bool l, int m, int n, VLMnuPlus.vlDrawStage o, 
                    ref bool p) {
            if (m_DrawMenuItemExDelegate != null)
                m_DrawMenuItemExDelegate(j, k, l, m, n, o, ref p);
        }
        
        public void DrawMenuItem(VLMnuPlus.CMenuItem j, int k, bool l, int m, int n, ref bool o) {
            if (m_DrawMenuItemDelegate != null)
                m_DrawMenuItemDelegate(j, k, l, m, n, ref o);
        }
        
        /// <summary>
        /// Both ints come back to the component holding whatever the handler assigned. If no
        /// handler is set, or the handler leaves them alone, the component's own values return
        /// unchanged.
        /// </summary>
        public void SetMenuItemSize(VLMnuPlus.CMenuItem j, ref int k, ref int l) {
            if (m_SetMenuItemSizeDelegate != null)
                m_SetMenuItemSizeDelegate(j, ref k, ref l);
        }
        
        public void SetMenuItemAttributes(VLMnuPlus.CMenuItem j) {
            if (m_SetMenuItemAttributesDelegate != null)
                m_SetMenuItemAttributesDelegate(j);
        }
        
        /// <summary>
        /// Only code in this assembly can create sinks. The explicit resets match the defaults the
        /// fields would have anyway.
        /// </summary>
        internal __VLMenuPlus_SinkHelper() {
            m_dwCookie = 0;
            m_ClearMenuHelpDelegate = null;
            m_ShowMenuHelpDelegate = null;
            m_DrawMenuItemExDelegate = null;
            m_DrawMenuItemDelegate = null;
            m_SetMenuItemSizeDelegate = null;
            m_SetMenuItemAttributesDelegate = null;
        }
    }
    
    internal sealed partial class __VLMenuPlus_EventProvider : VLMnuPlus.__VLMenuPlus_Event, IDisposable {
        /// <summary>
        /// The source object, cast to the connection-point container interface in the constructor.
        /// Init asks it for the event connection point.
        /// </summary>
        UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink per subscription across all six events. It is null until the first add
        /// and becomes null again after the last removal.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means the provider is not connected. Every add checks this field and calls Init on
        /// demand, and removing the last sink releases the connection point and sets the field back
        /// to null.
        /// </summary>
        UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for the event interface whose IID is built below, then
        /// starts an empty sink list. Only the add methods call it, while holding the lock and when
        /// no connection point exists. If FindConnectionPoint throws, both fields stay as they were
        /// and the add fails.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmp;
            Guid iid = new Guid(new byte[] {
                0x86, 0x55, 0x5c, 0x31, 0xff, 0x5e, 0x39, 0x4f, 0x93, 0x58, 0x43, 0x75, 0x5a, 0x74, 0x18, 0x43});
            m_ConnectionPointContainer.FindConnectionPoint(ref iid, out tmp);
            m_ConnectionPoint = (UCOMIConnectionPoint)tmp;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
            
        /// <summary>
        /// Every add registers a fresh sink, even for a delegate that is already subscribed, so
        /// adding the same handler twice makes the component call it twice. Locking on this object
        /// serializes adds and removes for all six events.
        /// </summary>
        public void add_ClearMenuHelp(__VLMenuPlus_ClearMenuHelpEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                __VLMenuPlus_SinkHelper helper = new __VLMenuPlus_SinkHelper();
                int cookie;
                // Registration happens before the sink enters the list, so if Advise throws, the
                // list still holds only registered sinks. An event arriving before the delegate is
                // assigned reaches the sink's null check and is ignored.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ClearMenuHelpDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        
        /// <summary>
        /// Removes the first sink whose ClearMenuHelp delegate equals the handler, meaning the same
        /// target and method, so one remove undoes one add. If no sink matches, nothing changes.
        /// </summary>
        public void remove_ClearMenuHelp(__VLMenuPlus_ClearMenuHelpEventHandler handler) {
            lock(this) {
                // The count is read once. The loop stops right after the single RemoveAt, so the
                // shifted list is never indexed again.
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[index];
                    if (helper.m_ClearMenuHelpDelegate != null && 
                        helper.m_ClearMenuHelpDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Count is the list size before removal, so 1 means the list is now empty.
                        // For example, with two subscriptions on any events, the first removal
                        // sees 2 and keeps the connection, and the second sees 1 and releases it.
                        // Nulling both fields makes the next add go through Init again.
                        if (count == 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Follows the same sink-per-handler registration as the ClearMenuHelp add, storing the
        /// delegate in the ShowMenuHelp slot.
        /// </summary>
        public void add_ShowMenuHelp(__VLMenuPlus_ShowMenuHelpEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                __VLMenuPlus_SinkHelper helper = new __VLMenuPlus_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ShowMenuHelpDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        
        /// <summary>
        /// Matches only sinks whose ShowMenuHelp field is set, so sinks registered for other events
        /// are never removed here, even though they share the list.
        /// </summary>
        public void remove_ShowMenuHelp(__VLMenuPlus_ShowMenuHelpEventHandler handler) {
            lock(this) {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[index];
                    if (helper.m_ShowMenuHelpDelegate != null && 
                        helper.m_ShowMenuHelpDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (count == 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Each add for a drawing event costs a separate connection to the component, so two
        /// drawing handlers mean two sinks that both receive each call.
        /// </summary>
        public void add_DrawMenuItemEx(__VLMenuPlus_DrawMenuItemExEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                __VLMenuPlus_SinkHelper helper = new __VLMenuPlus_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_DrawMenuItemExDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        
        /// <summary>
        /// Removal order matters only among equal delegates: the earliest matching sink in the list
        /// is the one disconnected.
        /// </summary>
        public void remove_DrawMenuItemEx(__VLMenuPlus_DrawMenuItemExEventHandler handler) {
            lock(this) {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[index];
                    if (helper.m_DrawMenuItemExDelegate != null && 
                        helper.m_DrawMenuItemExDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (count == 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Uses the same lazy connection: the first add of any event type triggers Init.
        /// </summary>
        public void add_DrawMenuItem(__VLMenuPlus_DrawMenuItemEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                __VLMenuPlus_SinkHelper helper = new __VLMenuPlus_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_DrawMenuItemDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        
        public void remove_DrawMenuItem(__VLMenuPlus_DrawMenuItemEventHandler handler) {
            lock(this) {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[index];
                    if (helper.m_DrawMenuItemDelegate != null && 
                        helper.m_DrawMenuItemDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Releasing the connection point happens only when no sink of any event
                        // type remains, because all events share this one connection point.
                        if (count == 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Registers a sink whose SetMenuItemSize callback hands the component's ref width and
        /// height values to this handler.
        /// </summary>
        public void add_SetMenuItemSize(__VLMenuPlus_SetMenuItemSizeEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                __VLMenuPlus_SinkHelper helper = new __VLMenuPlus_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_SetMenuItemSizeDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        
        public void remove_SetMenuItemSize(__VLMenuPlus_SetMenuItemSizeEventHandler handler) {
            lock(this) {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[index];
                    if (helper.m_SetMenuItemSizeDelegate != null && 
                        helper.m_SetMenuItemSizeDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (count == 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Registers a sink for the attributes callback, which passes only the menu item.
        /// </summary>
        public void add_SetMenuItemAttributes(__VLMenuPlus_SetMenuItemAttributesEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                __VLMenuPlus_SinkHelper helper = new __VLMenuPlus_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_SetMenuItemAttributesDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        
        public void remove_SetMenuItemAttributes(__VLMenuPlus_SetMenuItemAttributesEventHandler handler) {
            lock(this) {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    __VLMenuPlus_SinkHelper helper = (__VLMenuPlus_SinkHelper)m_aEventSinkHelpers[index];
                    if (helper.m_SetMenuItemAttributesDelegate != null && 
                        helper.m_SetMenuItemAttributesDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // As in the other removals, the shared connection is released only when
                        // this was the last sink overall.
                        if (count == 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Only stores the container, so nothing is connected until the first add. The cast throws
        /// InvalidCastException if the object does not implement the container interface.
        /// </summary>
        public __VLMenuPlus_EventProvider(object container) {
            m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
        }
        
        /// <summary>
        /// Runs the class's Finalize cleanup directly, then calls SuppressFinalize so the garbage
        /// collector does not run it a second time.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Because of ComImport and this Guid, creating the class goes through COM to the registered
    /// component. Extern InternalCall members have no managed body, and the runtime forwards them
    /// to the COM object.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), Guid("DBF30C8A-CAF3-11D5-84FF-0050BA3D926D")]
    [ComImport]
    public class CMenuItemClass : _CMenuItem, CMenuItem {
        /// <summary>
        /// The get and set methods share one DispId because they are the two accessors of a single
        /// COM property. SpecialName marks them as accessor methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000B)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern StdPicture get_Picture();
        /// <summary>
        /// The setter's argument is [In, Out] and passed by reference, so the component may change
        /// the caller's variable on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000B)]
        public virtual extern void set_Picture([In, Out, MarshalAs(UnmanagedType.Interface)] ref StdPicture p0);
        /// <summary>
        /// The colour is a uint in stdole OLE_COLOR form, not a System.Drawing color.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000A)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint get_PictureBackColor();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000A)]
        public virtual extern void set_PictureBackColor([In, Out, ComAliasName("stdole.OLE_COLOR")] ref uint p0);
        /// <summary>
        /// The text crosses as a BSTR in both directions. The setter's ref argument lets the
        /// component write back the text it stored.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68020026)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_TooltTipText();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68020026)]
        public virtual extern void set_TooltTipText([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
    }

    /// <summary>
    /// Declares what a handler can see of one menu item. Most members are get-only: caption, fonts,
    /// state flags, handles, ids, position and measured sizes. Only Picture, PictureBackColor,
    /// TooltTipText, Language and Unicode can be written. In a ComImport interface, member order
    /// fixes the vtable slot order, so reordering or inserting members changes which COM method
    /// each call reaches.
    /// </summary>
    [ComImport]
    [Guid("918191DE-2F59-46A4-80D6-2957026FA727")]
    [TypeLibType(((short)0x10))]
    public interface CMenuItem___v0 {
        /// <summary>
        /// Fonts are returned as live StdFont COM interfaces.
        /// </summary>
        [DispId(0x6802001B)]
        StdFont CaptionFont { [DispId(0x6802001B), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0x6802001A)]
        StdFont ShortcutFont { [DispId(0x6802001A), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// These state flags are read-only, so a handler cannot change them through this interface.
        /// </summary>
        [DispId(0x68020019)]
        bool HasSubMenus { [DispId(0x68020019), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020018)]
        bool IsTopLevel { [DispId(0x68020018), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020016)]
        bool IsSeparator { [DispId(0x68020016), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020013)]
        string ShortcutText { [DispId(0x68020013), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0x68020012)]
        string Caption { [DispId(0x68020012), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0x68020011)]
        bool Disabled { [DispId(0x68020011), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020010)]
        bool Checked { [DispId(0x68020010), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6802000F)]
        int hwnd { [DispId(0x6802000F), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6802000E)]
        int hMenu { [DispId(0x6802000E), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6802000D)]
        int MenuId { [DispId(0x6802000D), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6802000C)]
        int ParentMenuId { [DispId(0x6802000C), MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Picture is declared as a method pair rather than a property because its setter takes the
        /// value by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000B)]
        [return: MarshalAs(UnmanagedType.Interface)]
        StdPicture get_Picture();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000B)]
        void set_Picture([In, Out, MarshalAs(UnmanagedType.Interface)] ref StdPicture p0);
        /// <summary>
        /// Same OLE_COLOR form as on the class; the pair must keep the same DispId as its
        /// counterpart there.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000A)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        uint get_PictureBackColor();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6802000A)]
        void set_PictureBackColor([In, Out, ComAliasName("stdole.OLE_COLOR")] ref uint p0);
        [DispId(0x68020009)]
        string MenuText { [DispId(0x68020009), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0x68020008)]
        int ShortcutTextWidth { [DispId(0x68020008), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020007)]
        int ShortcutTextHeight { [DispId(0x68020007), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020006)]
        int CaptionTextWidth { [DispId(0x68020006), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020005)]
        int CaptionTextHeight { [DispId(0x68020005), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020004)]
        int Position { [DispId(0x68020004), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020002)]
        bool IsFirst { [DispId(0x68020002), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x68020000)]
        bool IsLast { [DispId(0x68020000), MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Declared to match the class's accessor pair with the same DispId, so calls through this
        /// interface reach the same property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68020026)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_TooltTipText();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68020026)]
        void set_TooltTipText([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        /// <summary>
        /// Language and Unicode are the only plain read-write properties. [param: In] sends the new
        /// value one way only, unlike the ref setters above.
        /// </summary>
        [DispId(0x68020020)]
        vlLanguage Language { [DispId(0x68020020), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(0x68020020), MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        [DispId(0x68020027)]
        bool Unicode { [DispId(0x68020027), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(0x68020027), MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
    }
}
