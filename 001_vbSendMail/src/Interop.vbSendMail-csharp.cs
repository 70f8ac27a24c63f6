/*
 * Exposes a COM mail component to .NET as plain types and turns its outgoing events into .NET
 * delegate calls. Calls go one way: callers invoke methods on clsSendMailClass, and the runtime
 * forwards each one to the component by dispatch ID. Events go the other way. When a handler is
 * added, __clsSendMail_EventProvider finds the component's connection point and advises a new
 * __clsSendMail_SinkHelper that holds just that delegate, then keeps the helper and its cookie in
 * a shared list. The component calls the helper's __clsSendMail methods, and the helper forwards
 * them to the stored delegate. Removing a handler unadvises its helper, and removing the last one
 * releases the connection point so the next add starts from scratch.
 */
#pragma warning disable CS1591, CS0108, CS1573, CS8019, CS1574, CA2248, CS1591, CS8981, CS8974
namespace vbSendMail
{
    /// <summary>
    /// ClassInterface value 0 is ClassInterfaceType.None, so COM reaches a helper only through the
    /// __clsSendMail sink interface it implements. The provider creates one helper for every
    /// handler it advises.
    /// </summary>
    [global::System.Runtime.InteropServices.ClassInterface((short)0)]
    public sealed class __clsSendMail_SinkHelper : vbSendMail.__clsSendMail
    {
        /// <summary>
        /// A helper carries exactly one non-null delegate among these four, because each add method
        /// fills only the field for its own event. On a given helper the other three callbacks find
        /// null and return without doing anything.
        /// </summary>
        public global::vbSendMail.__clsSendMail_ProgressEventHandler m_ProgressDelegate;
        public global::vbSendMail.__clsSendMail_StatusEventHandler m_StatusDelegate;
        public global::vbSendMail.__clsSendMail_SendFailedEventHandler m_SendFailedDelegate;
        public global::vbSendMail.__clsSendMail_SendSuccesfulEventHandler m_SendSuccesfulDelegate;
        /// <summary>
        /// The cookie that Advise returns for this helper is the only key Unadvise accepts to
        /// detach it. It stays zero until the provider stores the value from Advise.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// The component calls this through the sink interface. The delegate is read once into a
        /// local, so the null test and the call use the same reference even if another thread
        /// reassigns the field in between.
        /// </summary>
        public void Progress(ref int percentComplete)
        {
            global::vbSendMail.__clsSendMail_ProgressEventHandler progressDelegate = m_ProgressDelegate;
            if (progressDelegate != null)
            {
                // The value goes by reference, so whatever the handler leaves in percentComplete
                // is what the In/Out marshaling hands back to the component.
                progressDelegate(ref percentComplete);
                return;
            }
        }

        /// <summary>
        /// Handles the status callback in the same way as Progress, but reads only
        /// m_StatusDelegate. Helpers advised for other events ignore this call.
        /// </summary>
        public void Status(ref string status)
        {
            global::vbSendMail.__clsSendMail_StatusEventHandler statusDelegate = m_StatusDelegate;
            if (statusDelegate != null)
            {
                // A handler may overwrite status. Because of the BStr In/Out marshaling on the
                // sink interface, the new string goes back to the component.
                statusDelegate(ref status);
                return;
            }
        }

        /// <summary>
        /// Handles the failure callback. Only a helper created by add_SendFailed has a delegate
        /// here, so each registered failure handler runs once for each failure the component
        /// reports.
        /// </summary>
        public void SendFailed(ref string explanation)
        {
            global::vbSendMail.__clsSendMail_SendFailedEventHandler sendFailedDelegate = m_SendFailedDelegate;
            if (sendFailedDelegate != null)
            {
                // The explanation reaches the handler by reference. Any string the handler assigns
                // is marshaled back to the component as the new value.
                sendFailedDelegate(ref explanation);
                return;
            }
        }

        /// <summary>
        /// Handles the success callback, which carries no arguments. It is a no-op on every helper
        /// except those advised through add_SendSuccesful.
        /// </summary>
        public void SendSuccesful()
        {
            global::vbSendMail.__clsSendMail_SendSuccesfulEventHandler sendSuccesfulDelegate = m_SendSuccesfulDelegate;
            if (sendSuccesfulDelegate != null)
            {
                sendSuccesfulDelegate();
                return;
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly creates helpers. A helper starts unadvised with
        /// no delegate, and the provider sets the cookie and one delegate right after Advise
        /// succeeds.
        /// </summary>
        internal __clsSendMail_SinkHelper()
        {
            m_dwCookie = 0;
            m_ProgressDelegate = null;
            m_StatusDelegate = null;
            m_SendFailedDelegate = null;
            m_SendSuccesfulDelegate = null;
        }
    }

    internal sealed partial class __clsSendMail_EventProvider : global::System.IDisposable, global::vbSendMail.__clsSendMail_Event
    {
        /// <summary>
        /// Set once from the component's RCW in the constructor and kept for the provider's whole
        /// life. Init can therefore look up the connection point again after an earlier release.
        /// </summary>
        private global::System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds the live helpers, one per added handler, in the order they were added. It is null
        /// before the first add and again after the last handler is removed.
        /// </summary>
        private global::System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means no handler is attached. Each add method tests this field to decide whether
        /// Init must run first.
        /// </summary>
        private global::System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the event interface that the fixed byte-array
        /// identifier names, then starts an empty helper list. It runs only under the provider's
        /// lock and only while m_ConnectionPoint is null. If FindConnectionPoint throws, no field
        /// changes and the exception passes out through the caller's finally.
        /// </summary>
        private void Init()
        {
            global::System.Runtime.InteropServices.UCOMIConnectionPoint pcpOut = default(global::System.Runtime.InteropServices.UCOMIConnectionPoint);
            global::System.Guid riid = new global::System.Guid(new byte[] { 189, 152, 204, 211, 168, 121, 53, 73, 163, 43, 214, 214, 180, 100, 219, 1 });
            m_ConnectionPointContainer.FindConnectionPoint(ref riid, out pcpOut);
            m_ConnectionPoint = (global::System.Runtime.InteropServices.UCOMIConnectionPoint)pcpOut;
            // Creating a new list here loses no helpers. The connection point and the list are
            // always set together here and cleared together in the remove methods, so Init never
            // meets a list that is still in use.
            m_aEventSinkHelpers = new global::System.Collections.ArrayList();
        }

        /// <summary>
        /// Every call creates its own helper and makes its own Advise call. If the same handler is
        /// added twice, it gets two connections and runs twice for each event. Locking on this
        /// makes all add and remove calls wait for one another.
        /// </summary>
        public void add_Progress(global::vbSendMail.__clsSendMail_ProgressEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    // Runs on the first add, or on the first add after the last handler was
                    // removed, which had released and cleared the connection point.
                    Init();
                }
                global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = new global::vbSendMail.__clsSendMail_SinkHelper();
                int pdwCookie = 0;
                // Advise happens before the delegate is stored. An event that arrives in that gap
                // finds a null delegate and is dropped. If Advise throws, the helper never reaches
                // the list and the finally block still releases the lock.
                m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
                sinkHelper.m_dwCookie = pdwCookie;
                sinkHelper.m_ProgressDelegate = handler;
                // The helper joins the list only after Advise has succeeded, so every entry has a
                // valid cookie for a later Unadvise.
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Scans the list in order for the first helper whose Progress delegate Equals handler,
        /// meaning the same method on the same target. Only that one is detached. If nothing
        /// matches, the list and the connection point stay as they are.
        /// </summary>
        public void remove_Progress(global::vbSendMail.__clsSendMail_ProgressEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // The count is read before any removal. The loop breaks right after RemoveAt, so
                // the count that no longer matches the list is never used to index it.
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = (global::vbSendMail.__clsSendMail_SinkHelper)m_aEventSinkHelpers[i];
                    if (sinkHelper.m_ProgressDelegate != null && sinkHelper.m_ProgressDelegate.Equals(handler))
                    {
                        // The helper leaves the list before Unadvise. If Unadvise throws, the
                        // helper is already gone from the list but may still be advised.
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Example: handlers A and B are added, giving helpers with cookies c1 and
                        // c2. Removing A sees count 2, unadvises c1 and keeps the connection.
                        // Removing B then sees count 1, unadvises c2 and enters this branch. Any
                        // single-entry list, whatever the helper's event type, also reaches this
                        // branch.
                        if (count <= 1)
                        {
                            // Frees the RCW's hold on the connection point. Nulling both fields
                            // sends the next add through Init, which uses the container that is
                            // still stored.
                            global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the same steps as add_Progress but stores the handler in m_StatusDelegate. The
        /// new helper therefore answers only Status callbacks, and it shares the one list and lock
        /// with every other event type.
        /// </summary>
        public void add_Status(global::vbSendMail.__clsSendMail_StatusEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = new global::vbSendMail.__clsSendMail_SinkHelper();
                int pdwCookie = 0;
                // The cookie must be copied onto the helper. remove_Status later finds the helper
                // by its delegate but detaches it by this cookie.
                m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
                sinkHelper.m_dwCookie = pdwCookie;
                sinkHelper.m_StatusDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Looks only at m_StatusDelegate, so a Progress handler that happens to be the same
        /// delegate object is never removed here.
        /// </summary>
        public void remove_Status(global::vbSendMail.__clsSendMail_StatusEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = (global::vbSendMail.__clsSendMail_SinkHelper)m_aEventSinkHelpers[i];
                    if (sinkHelper.m_StatusDelegate != null && sinkHelper.m_StatusDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        // Removing the last helper of any kind, Status or not, releases the shared
                        // connection point for all events.
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Attaches a failure handler through its own helper and cookie. Handlers run in the order
        /// the component walks its advised sinks, and nothing here controls that order.
        /// </summary>
        public void add_SendFailed(global::vbSendMail.__clsSendMail_SendFailedEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = new global::vbSendMail.__clsSendMail_SinkHelper();
                int pdwCookie = 0;
                // The same connection point serves every event type, so this helper gets all four
                // callbacks but reacts only to SendFailed.
                m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
                sinkHelper.m_dwCookie = pdwCookie;
                sinkHelper.m_SendFailedDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest-added helper whose failure delegate equals handler, so handlers
        /// added twice need two removals.
        /// </summary>
        public void remove_SendFailed(global::vbSendMail.__clsSendMail_SendFailedEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = (global::vbSendMail.__clsSendMail_SinkHelper)m_aEventSinkHelpers[i];
                    if (sinkHelper.m_SendFailedDelegate != null && sinkHelper.m_SendFailedDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Here count is the size before removal. A value of 1 means the list is
                        // now empty, and the shared connection point is released.
                        if (count <= 1)
                        {
                            global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Attaches a success handler. Because the helper is advised before its delegate is set, an
        /// event that arrives during this call may not reach the new handler.
        /// </summary>
        public void add_SendSuccesful(global::vbSendMail.__clsSendMail_SendSuccesfulEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = new global::vbSendMail.__clsSendMail_SinkHelper();
                int pdwCookie = 0;
                // A failing Advise leaves a stored connection point and an empty list. Later adds
                // skip Init and advise again.
                m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
                sinkHelper.m_dwCookie = pdwCookie;
                sinkHelper.m_SendSuccesfulDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the first helper whose success delegate equals handler. The loop stops at the
        /// first match, so duplicates further along stay attached.
        /// </summary>
        public void remove_SendSuccesful(global::vbSendMail.__clsSendMail_SendSuccesfulEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    global::vbSendMail.__clsSendMail_SinkHelper sinkHelper = (global::vbSendMail.__clsSendMail_SinkHelper)m_aEventSinkHelpers[i];
                    if (sinkHelper.m_SendSuccesfulDelegate != null && sinkHelper.m_SendSuccesfulDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            // Releasing here also detaches nothing else, because the list held
                            // only the helper that was just unadvised.
                            global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Casts the component's RCW to a connection point container. An object without that
        /// interface fails the cast at once. The connection point lookup waits until the first
        /// handler is added.
        /// </summary>
        public __clsSendMail_EventProvider(object RCWofSourceITypeInfo)
        {
            m_ConnectionPointContainer = (global::System.Runtime.InteropServices.UCOMIConnectionPointContainer)RCWofSourceITypeInfo;
        }

        /// <summary>
        /// Runs the finalizer's teardown directly, then tells the garbage collector not to run it a
        /// second time.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            global::System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// The values are 0 and 1 in declaration order and are passed to the component as those
    /// numbers, so reordering the members would change what the component receives.
    /// </summary>
    [global::System.Runtime.InteropServices.Guid("95FAF496-3FB1-11D4-B1B5-00105AA5CCFF")]
    public enum ENCODE_METHOD
    {
        MIME_ENCODE,
        UU_ENCODE
    }

    /// <summary>
    /// The explicit values 1, 3 and 5 are the numbers the component receives. The gaps are part of
    /// that contract, so the values must not be renumbered.
    /// </summary>
    [global::System.Runtime.InteropServices.Guid("E75CCCE7-194E-4F94-B957-633578D1112E")]
    public enum MAIL_PRIORITY
    {
        HIGH_PRIORITY = 1,
        NORMAL_PRIORITY = 3,
        LOW_PRIORITY = 5
    }

    /// <summary>
    /// The members run from 0 to 3 in order, and the component receives the numbers, not the names.
    /// </summary>
    [global::System.Runtime.InteropServices.Guid("95FAF494-3FB1-11D4-B1B5-00105AA5CCFF")]
    public enum VALIDATE_HOST_METHOD
    {
        VALIDATE_HOST_NONE,
        VALIDATE_HOST_SYNTAX,
        VALIDATE_HOST_PING,
        VALIDATE_HOST_DNS
    }

    /// <summary>
    /// The lowercase validate_none is 0 and VALIDATE_SYNTAX is 1. The name is kept as it stands
    /// because it is part of the public surface.
    /// </summary>
    [global::System.Runtime.InteropServices.Guid("95FAF495-3FB1-11D4-B1B5-00105AA5CCFF")]
    public enum VALIDATE_METHOD
    {
        validate_none,
        VALIDATE_SYNTAX
    }

    /// <summary>
    /// InterfaceType 2 is InterfaceIsIDispatch, so the component invokes these sink methods by
    /// DispId rather than by vtable slot. TypeLibType 4240 combines the hidden, nonextensible and
    /// dispatchable flags.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImport]
    [global::System.Runtime.InteropServices.Guid("D3CC98BD-79A8-4935-A32B-D6D6B464DB01")]
    [global::System.Runtime.InteropServices.InterfaceType((short)2)]
    [global::System.Runtime.InteropServices.TypeLibType((short)4240)]
    public interface __clsSendMail
    {
        /// <summary>
        /// PreserveSig keeps the raw signature, so no HRESULT is translated into an exception
        /// around these calls. DispIds 1 to 4 must match the numbers the component fires.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendSuccesful();

        /// <summary>
        /// The explanation travels as a BStr marked In and Out, so a sink may return a changed
        /// string.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendFailed([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string Explanation);

        /// <summary>
        /// The parameter has the same name as the method. The dispatch call binds it by DispId and
        /// position, not by that name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(3)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Status([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string Status);

        /// <summary>
        /// The percentage is an In/Out int, which lets a sink write a value back to the component.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(4)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Progress([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out] ref int PercentComplete);
    }

    /// <summary>
    /// Each delegate signature mirrors a sink method, down to the ref and marshaling attributes.
    /// The helper can then pass its arguments straight through, and write-backs survive. ComVisible
    /// false keeps the delegates themselves out of COM.
    /// </summary>
    //[global::System.Runtime.InteropServices.TypeLibType((short)16)]
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __clsSendMail_ProgressEventHandler([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out] ref int PercentComplete);

    //[global::System.Runtime.InteropServices.TypeLibType((short)16)]
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __clsSendMail_SendFailedEventHandler([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string Explanation);

    //[global::System.Runtime.InteropServices.TypeLibType((short)16)]
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __clsSendMail_SendSuccesfulEventHandler();

    //[global::System.Runtime.InteropServices.TypeLibType((short)16)]
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __clsSendMail_StatusEventHandler([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string Status);

    /// <summary>
    /// This is the component's main interface. With no InterfaceType attribute it is treated as
    /// dual, which matches the dual flag carried in TypeLibType 4304.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImport]
    [global::System.Runtime.InteropServices.Guid("2FB776FC-F628-4B66-A418-C9285055B285")]
    [global::System.Runtime.InteropServices.TypeLibType((short)4304)]
    public interface _clsSendMail
    {
        /// <summary>
        /// Takes no arguments and returns nothing, so any failure surfaces only as an exception
        /// from the COM call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809370)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Shutdown();

        /// <summary>
        /// The getter and setter share one DispId and are told apart as a property get and a
        /// property put.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027085)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_SMTPHost();

        /// <summary>
        /// The setter takes the host by reference with In/Out marshaling, so the caller's string
        /// may come back changed.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027085)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_SMTPHost([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string p0);

        /// <summary>
        /// Returns nothing. Across this interface, progress and results are seen only through the
        /// event provider's handlers or an exception.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809373)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Send();

        /// <summary>
        /// UnmanagedType.Struct on an object return means a VARIANT. The caller receives whatever
        /// boxed type the component puts in it and must check that type before use.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)]
        [global::System.Runtime.InteropServices.DispId(1610809375)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        object IsValidEmailAddress([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string AddressString);

        /// <summary>
        /// Only Address is required. The three optional ref parameters default to empty strings and
        /// false, and they come back holding whatever the component writes into them.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809384)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool Ping([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string Address, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.DefaultParameterValue("")][global::System.Runtime.InteropServices.Optional] ref string RoundTripTime, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.DefaultParameterValue("")][global::System.Runtime.InteropServices.Optional] ref string DataSize, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.DefaultParameterValue(false)][global::System.Runtime.InteropServices.Optional] ref bool DataMatch);

        /// <summary>
        /// Takes nothing and returns a BStr.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809386)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetIPHost();

        /// <summary>
        /// The host name is passed by reference, so both the returned string and sHostName may
        /// carry values back from the component.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809387)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetIPAddress([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string sHostName);

        /// <summary>
        /// strFile is passed by value. strDefault is optional and defaults to
        /// application/octet-stream, which the declaration offers as the fallback type.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809408)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetContentType([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string strFile, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.DefaultParameterValue("application/octet-stream")][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Optional][global::System.Runtime.InteropServices.Out] ref string strDefault);

        /// <summary>
        /// The connection result comes back as a bool. Disconnect is the paired call that ends the
        /// connection.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809415)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool Connect();

        [global::System.Runtime.InteropServices.DispId(1610809416)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Disconnect();

        /// <summary>
        /// IPDomain is optional with an empty-string default. The answer comes back as a single
        /// BStr.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809419)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string MXQuery([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Optional][global::System.Runtime.InteropServices.DefaultParameterValue("")][global::System.Runtime.InteropServices.Out] ref string IPDomain);

        /// <summary>
        /// Uses its own DispId, so it is separate from the SMTPHost property.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1745027149)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_POP3Host();

        /// <summary>
        /// Like set_SMTPHost, the value goes by reference with In/Out marshaling.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027149)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_POP3Host([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string p0);

        /// <summary>
        /// Takes the encoded text by value and returns the decoded result as a BStr.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809429)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string DecodeBase64String([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string str2Decode);
    }

    /// <summary>
    /// TypeLibType 2 marks the class as creatable, so new on this ComImport type makes the runtime
    /// create the component by this class Guid. ComSourceInterfaces names the event interface as a
    /// list separated by null characters and ended by a double null.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImport]
    [global::System.Runtime.InteropServices.Guid("332B82DC-3ED6-11D4-B1B5-00105AA5CCFF")]
    [global::System.Runtime.InteropServices.TypeLibType((short)2)]
    [global::System.Runtime.InteropServices.ComSourceInterfaces("vbSendMail.__clsSendMail\0\0")]
    [global::System.Runtime.InteropServices.ClassInterface((short)0)]
    public partial class clsSendMailClass : _clsSendMail, clsSendMail, __clsSendMail_Event
    {
        /// <summary>
        /// An extern InternalCall method has no managed body, and the runtime routes each call to
        /// the COM object. Each DispId here must equal the one on _clsSendMail.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809370)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual void Shutdown();

        /// <summary>
        /// Mirrors the interface getter. The class and the interface must keep the same DispId and
        /// marshaling for the forwarding to line up.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027085)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string get_SMTPHost();

        /// <summary>
        /// Keeps the ref In/Out BStr form, so a string passed in may be replaced on return.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027085)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual void set_SMTPHost([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string p0);

        /// <summary>
        /// Starts the send on the component. With the event provider, handlers receive Progress,
        /// Status, SendFailed and SendSuccesful through the component's connection point.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809373)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual void Send();

        /// <summary>
        /// Returns the VARIANT from the component as a boxed object, exactly as the interface
        /// declares it.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)]
        [global::System.Runtime.InteropServices.DispId(1610809375)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual object IsValidEmailAddress([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string AddressString);

        /// <summary>
        /// The optional parameters and their defaults repeat the interface declaration, so callers
        /// may pass only Address.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809384)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual bool Ping([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string Address, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.DefaultParameterValue("")][global::System.Runtime.InteropServices.Optional] ref string RoundTripTime, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.DefaultParameterValue("")][global::System.Runtime.InteropServices.Optional] ref string DataSize, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.DefaultParameterValue(false)][global::System.Runtime.InteropServices.Optional] ref bool DataMatch);

        /// <summary>
        /// Same DispId and BStr return as the interface member.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809386)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string GetIPHost();

        /// <summary>
        /// The host name is passed by reference here too, so the caller's variable may change.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809387)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string GetIPAddress([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string sHostName);

        /// <summary>
        /// The attribute order differs from the interface, but the marshaling is identical:
        /// by-value file name and optional ref default.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809408)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string GetContentType([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string strFile, [global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.Out][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.DefaultParameterValue("application/octet-stream")][global::System.Runtime.InteropServices.Optional] ref string strDefault);

        /// <summary>
        /// Returns the component's connection result as a bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809415)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual bool Connect();

        /// <summary>
        /// Forwards to the component by DispId with no arguments.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809416)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual void Disconnect();

        /// <summary>
        /// Keeps the optional empty-string default for IPDomain, as the interface does.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809419)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string MXQuery([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.DefaultParameterValue("")][global::System.Runtime.InteropServices.Optional][global::System.Runtime.InteropServices.Out] ref string IPDomain);

        /// <summary>
        /// Read side of the POP3Host property, sharing one DispId with the setter below.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1745027149)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string get_POP3Host();

        /// <summary>
        /// Write side of POP3Host. The value goes by reference, as the interface declares.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027149)]
        [global::System.Runtime.CompilerServices.SpecialName]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual void set_POP3Host([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)][global::System.Runtime.InteropServices.Out] ref string p0);

        /// <summary>
        /// Forwards the encoded string to the component and returns its decoded BStr unchanged.
        /// </summary>
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispId(1610809429)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public extern virtual string DecodeBase64String([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string str2Decode);
    }
}
