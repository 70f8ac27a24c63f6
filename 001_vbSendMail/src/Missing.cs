// These are the declarations that the interop files name but do not hold. They are written the way
// a type-library import declares them: the coclass interface clsSendMail (default interface and
// GUID: clsSendMail___v5, the full declaration of the component's default interface with its 28
// properties, where _clsSendMail holds only its 15 methods; CoClass pointing at clsSendMailClass),
// the event interface __clsSendMail_Event (events typed by the delegates in
// Interop.vbSendMail-csharp.cs), the members that clsSendMailClass must carry for those interfaces
// (the 28 properties of clsSendMail___v5 and the 4 events), the provider's implementation of the
// events (forwarding to its add_/remove_ methods) and the Finalize() that the provider's Dispose
// calls. Event order follows the DispIds of the sink interface __clsSendMail (1 to 4).
namespace vbSendMail
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Declares the .NET face of a COM component so managed code can create it, set its string,
    /// integer, enum and bool settings, and subscribe to its four events. clsSendMail combines the
    /// property interface with the event interface, and its CoClass attribute makes `new
    /// clsSendMail()` create a clsSendMailClass. The class's properties and events are extern with
    /// no C# bodies: each accessor call goes to the COM object and is matched there by DispId, with
    /// strings marshaled as BSTR. Event subscriptions go through __clsSendMail_EventProvider, whose
    /// Finalize holds a lock on the provider while it unadvises each sink and releases the
    /// connection point.
    /// </summary>
    [ComImport]
    [Guid("FFCD78CD-A9BB-4E9D-BE92-EF4C60123D0C")]
    [CoClass(typeof(clsSendMailClass))]
    public interface clsSendMail : clsSendMail___v5, __clsSendMail_Event
    {
    }

    /// <summary>
    /// ComEventInterface pairs the sink interface __clsSendMail with __clsSendMail_EventProvider. A
    /// handler added through this interface is handed to the provider's explicit event
    /// implementations below, not stored in a C# field.
    /// </summary>
    [ComEventInterface(typeof(__clsSendMail), typeof(__clsSendMail_EventProvider))]
    [TypeLibType((short)16)]
    [ComVisible(false)]
    public interface __clsSendMail_Event
    {
        event __clsSendMail_SendSuccesfulEventHandler SendSuccesful;
        event __clsSendMail_SendFailedEventHandler SendFailed;
        event __clsSendMail_StatusEventHandler Status;
        event __clsSendMail_ProgressEventHandler Progress;
    }

    public partial class clsSendMailClass
    {
        /// <summary>
        /// Repeating the four events as extern virtual members lets the class satisfy
        /// __clsSendMail_Event through clsSendMail. Their names and delegate types must stay
        /// identical to the interface's, or the class no longer implements it.
        /// </summary>
        public virtual extern event __clsSendMail_SendSuccesfulEventHandler SendSuccesful;
        public virtual extern event __clsSendMail_SendFailedEventHandler SendFailed;
        public virtual extern event __clsSendMail_StatusEventHandler Status;
        public virtual extern event __clsSendMail_ProgressEventHandler Progress;

        // The properties of clsSendMail___v5, in its order and with its DispIds and marshaling.
        [DispId(0x68030017)]
        public virtual extern string Subject
        {
            // InternalCall accessors have no C# body, and the runtime carries the call to the COM
            // object. The getter turns the returned BSTR into a .NET string. The setter's In, BStr
            // marshaling copies the string out as a new BSTR and brings nothing back, so the
            // caller's string is left as it was.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030017)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030017)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        /// <summary>
        /// The lower-case name stays as it stands. Get and set both carry DispId 0x68030016 because
        /// a COM property's get and put share one DispId; accessors with different DispIds would
        /// reach two different members.
        /// </summary>
        [DispId(0x68030016)]
        public virtual extern string from
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030016)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030016)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030015)]
        public virtual extern string FromDisplayName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030015)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030015)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030014)]
        public virtual extern string CcDisplayName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030014)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030014)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030013)]
        public virtual extern string CcRecipient
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030013)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030013)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        /// <summary>
        /// An enum property needs no MarshalAs: ENCODE_METHOD is passed as its underlying integer.
        /// Any integer cast to the enum, named or not, reaches the component unchanged.
        /// </summary>
        [DispId(0x68030012)]
        public virtual extern ENCODE_METHOD EncodeType
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030012)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030012)] [param: In] set;
        }

        [DispId(0x68030011)]
        public virtual extern string Recipient
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030011)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030011)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030010)]
        public virtual extern string RecipientDisplayName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030010)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030010)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x6803000f)]
        public virtual extern string ReplyToAddress
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000f)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000f)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x6803000e)]
        public virtual extern string Message
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        /// <summary>
        /// This is a plain 32-bit integer with no check on this side. A value such as 0 or 70000 is
        /// passed through exactly as given, so any rejection can come only from the component.
        /// </summary>
        [DispId(0x6803000c)]
        public virtual extern int SMTPPort
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)] [param: In] set;
        }

        [DispId(0x6803000b)]
        public virtual extern VALIDATE_METHOD EmailAddressValidation
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)] [param: In] set;
        }

        [DispId(0x6803000a)]
        public virtual extern VALIDATE_HOST_METHOD SMTPHostValidation
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)] [param: In] set;
        }

        [DispId(0x68030009)]
        public virtual extern string Attachment
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030009)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030009)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030008)]
        public virtual extern int ConnectTimeout
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030008)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030008)] [param: In] set;
        }

        [DispId(0x68030007)]
        public virtual extern int MessageTimeout
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030007)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030007)] [param: In] set;
        }

        [DispId(0x68030006)]
        public virtual extern int ConnectRetry
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)] [param: In] set;
        }

        /// <summary>
        /// Bool properties on a COM interface marshal by default as VARIANT_BOOL. True goes out as
        /// -1 and false as 0, and any nonzero value read back becomes true.
        /// </summary>
        [DispId(0x68030005)]
        public virtual extern bool PersistentSettings
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030005)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030005)] [param: In] set;
        }

        [DispId(0x68030004)]
        public virtual extern string Username
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030004)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030004)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030003)]
        public virtual extern string Password
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030002)]
        public virtual extern bool UseAuthentication
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)] [param: In] set;
        }

        [DispId(0x68030001)]
        public virtual extern string ContentBase
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030000)]
        public virtual extern bool AsHTML
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000)] [param: In] set;
        }

        /// <summary>
        /// The DispIds here do not form one run. They go from 0x68030017 down to 0x68030000, then
        /// continue with 0x68030041, 0x68030044, 0x68030043, 0x68030042 and 0x6803004c. Each must
        /// equal the component's own DispId for that property, so a new property takes its number
        /// from the component, never from the next free value.
        /// </summary>
        [DispId(0x68030041)]
        public virtual extern string BccRecipient
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030041)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030041)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030044)]
        public virtual extern string Delimiter
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030044)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030044)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
        }

        [DispId(0x68030043)]
        public virtual extern MAIL_PRIORITY Priority
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030043)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030043)] [param: In] set;
        }

        [DispId(0x68030042)]
        public virtual extern bool Receipt
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030042)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030042)] [param: In] set;
        }

        [DispId(0x6803004c)]
        public virtual extern bool UsePopAuthentication
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803004c)] get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803004c)] [param: In] set;
        }
    }

    internal sealed partial class __clsSendMail_EventProvider
    {
        /// <summary>
        /// This explicit implementation exposes the event only through __clsSendMail_Event. Both
        /// accessors pass the handler straight to add_SendSuccesful and remove_SendSuccesful, and
        /// this block keeps no state of its own.
        /// </summary>
        event __clsSendMail_SendSuccesfulEventHandler __clsSendMail_Event.SendSuccesful
        {
            add { add_SendSuccesful(value); }
            remove { remove_SendSuccesful(value); }
        }

        /// <summary>
        /// The other three events follow the same pattern. Keep each add/remove pair pointing at
        /// its own event's methods; crossing them would register a handler on one event and remove
        /// it from another.
        /// </summary>
        event __clsSendMail_SendFailedEventHandler __clsSendMail_Event.SendFailed
        {
            add { add_SendFailed(value); }
            remove { remove_SendFailed(value); }
        }

        event __clsSendMail_StatusEventHandler __clsSendMail_Event.Status
        {
            add { add_Status(value); }
            remove { remove_Status(value); }
        }

        event __clsSendMail_ProgressEventHandler __clsSendMail_Event.Progress
        {
            add { add_Progress(value); }
            remove { remove_Progress(value); }
        }

        // Dispose() calls Finalize() directly, which C# allows only for a method of that name
        // declared here (warning CS0465). Unadvises every sink and releases the connection point.
        private void Finalize()
        {
            // Entering the monitor on the provider itself serializes this teardown with any other
            // code that locks the same object. Under that lock, the sink list is not walked while
            // something else changes it.
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // This field is null after a previous run, because it is reset below. A second
                // Finalize, for example from a repeated Dispose, therefore does nothing.
                if (m_ConnectionPoint != null)
                {
                    // The count is read once, before the loop. A null list throws here, and an
                    // element that is not a __clsSendMail_SinkHelper makes the cast throw. In
                    // either case the empty catch swallows the error and the connection point is
                    // left unreleased.
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __clsSendMail_SinkHelper sinkHelper = (__clsSendMail_SinkHelper)m_aEventSinkHelpers[i];
                        // Unadvise takes the cookie stored in the sink helper. If one Unadvise
                        // fails, the exception ends the loop: later sinks stay advised, and the
                        // release and field resets below are skipped.
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    }
                    // Releasing the runtime callable wrapper drops this provider's hold on the
                    // connection point. Both fields are then set to null, so later calls take the
                    // skip path above.
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (global::System.Exception)
            {
            }
            finally
            {
                // Exit sits in finally so the monitor is released even after a swallowed
                // exception. Without it, any later code locking the provider would block forever.
                global::System.Threading.Monitor.Exit(this);
            }
        }
    }
}
