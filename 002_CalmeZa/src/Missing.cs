// These are the declarations that the interop files name but do not hold. They are written the way
// a type-library import declares them: the coclass interface Tuner (GUID of its default interface
// ITuner, CoClass pointing at TunerClass), the event interface _ITunerEvents_Event (events typed by
// the delegates in Interop.CalmeZa.cs, in the DispId order of _ITunerEvents), the events that
// TunerClass must carry for that interface, and the Finalize() that the event provider's Dispose
// calls.
// ITuner and TunerClass also get the string properties FileName, UnLock and AppPath, which the
// program using this library sets on a Tuner and which no file declares. An import puts properties
// on the default interface (ITuner) and its class, never on the empty coclass interface. ITuner's
// DispIds have gaps (1, 4-10, 12, 13, ...), so its properties were left out of Interop.CalmeZa.cs;
// their real DispIds are not known, and the ones below are unused values chosen here.
namespace CalmeZa
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("54D7F66C-3094-40F6-ABCB-694794400AAD")]
    [CoClass(typeof(TunerClass))]
    public interface Tuner : ITuner, _ITunerEvents_Event
    {
    }

    [ComEventInterface(typeof(_ITunerEvents), typeof(_ITunerEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _ITunerEvents_Event
    {
        event _ITunerEvents_OnStartPrintEventHandler OnStartPrint;
        event _ITunerEvents_OnEndPrintEventHandler OnEndPrint;
        event _ITunerEvents_OnQuerySettingsEventHandler OnQuerySettings;
    }

    public partial interface ITuner
    {
        [DispId(1)]
        string FileName
        {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(4)]
        string UnLock
        {
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(5)]
        string AppPath
        {
            [DispId(5)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(5)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
    }

    public partial class TunerClass
    {
        [DispId(1)]
        public virtual extern string FileName
        {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(4)]
        public virtual extern string UnLock
        {
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(5)]
        public virtual extern string AppPath
        {
            [DispId(5)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(5)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        public virtual extern event _ITunerEvents_OnStartPrintEventHandler OnStartPrint;
        public virtual extern event _ITunerEvents_OnEndPrintEventHandler OnEndPrint;
        public virtual extern event _ITunerEvents_OnQuerySettingsEventHandler OnQuerySettings;
    }

    internal sealed partial class _ITunerEvents_EventProvider
    {
        // Dispose() calls Finalize() directly, which C# allows only for a method of that name
        // declared here (warning CS0465). Unadvises every sink and releases the connection point.
        private void Finalize()
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ITunerEvents_SinkHelper sinkHelper = (_ITunerEvents_SinkHelper)m_aEventSinkHelpers[i];
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (System.Exception)
            {
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
