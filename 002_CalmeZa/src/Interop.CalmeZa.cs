/*
 * Exposes a COM printing-tuner object to managed code and routes its outgoing notifications to
 * .NET delegates. TunerClass is the creatable COM class carrying the print-control calls of
 * ITuner. Its events go through _ITunerEvents_EventProvider, which finds the component's
 * connection point on the first handler added. Each added handler gets its own
 * _ITunerEvents_SinkHelper, advised separately, and that sink calls the one delegate when the
 * component calls back through _ITunerEvents. The provider guards the connection point and the
 * sink list with a lock on itself, and releases the connection point when the last sink is
 * removed.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CalmeZa
{
	/// <summary>
	/// Sink handed to the component's connection point. Each instance carries at most one delegate,
	/// with the other two left null, so it forwards only the one event kind it was created for.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _ITunerEvents_SinkHelper : _ITunerEvents
	{
		public _ITunerEvents_OnQuerySettingsEventHandler m_OnQuerySettingsDelegate;

		public _ITunerEvents_OnEndPrintEventHandler m_OnEndPrintDelegate;

		public _ITunerEvents_OnStartPrintEventHandler m_OnStartPrintDelegate;

		/// <summary>
		/// Cookie returned by Advise for this sink, which the provider passes to Unadvise when the
		/// matching handler is removed.
		/// </summary>
		public int m_dwCookie;

		public void OnQuerySettings(int cookie)
		{
			// This delegate is null when the sink was advised for another event, so the callback
			// is dropped rather than throwing.
			if (m_OnQuerySettingsDelegate != null)
			{
				m_OnQuerySettingsDelegate(cookie);
			}
		}

		public void OnEndPrint(int cookie)
		{
			if (m_OnEndPrintDelegate != null)
			{
				m_OnEndPrintDelegate(cookie);
			}
		}

		public void OnStartPrint(int cookie)
		{
			if (m_OnStartPrintDelegate != null)
			{
				m_OnStartPrintDelegate(cookie);
			}
		}

		/// <summary>
		/// Internal, so only the provider creates sinks; the fields start cleared and are filled in
		/// after Advise returns.
		/// </summary>
		internal _ITunerEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnQuerySettingsDelegate = null;
			m_OnEndPrintDelegate = null;
			m_OnStartPrintDelegate = null;
		}
	}
	internal sealed partial class _ITunerEvents_EventProvider : _ITunerEvents_Event, IDisposable
	{
		/// <summary>
		/// Container given to the constructor; Init asks it for the connection point.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

		/// <summary>
		/// Live sinks, one per added handler, in subscription order. It is null until the first add
		/// and set back to null when the last handler is removed.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;

		/// <summary>
		/// Null means not connected, so every add accessor checks it and calls Init first.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point for the 16-byte identifier below and starts an empty sink
		/// list. It runs lazily from an add accessor while the lock is held.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint ppCP = null;
			System.Guid guid = new System.Guid(new byte[16]
			{
				200, 198, 156, 68, 134, 63, 213, 74, 190, 8,
				17, 97, 20, 162, 61, 1
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref guid, out ppCP);
			m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint)ppCP;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		public event _ITunerEvents_OnQuerySettingsEventHandler OnQuerySettings
		{
			add
			{
				// Locks on the provider instance, so add and remove for all three events run one
				// at a time and never overlap Init.
				System.Threading.Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_ITunerEvents_SinkHelper sinkObject = new _ITunerEvents_SinkHelper();
					int pdwCookie = 0;
					// Advise happens before the sink is listed, so if Advise throws, the sink is
					// never added and the finally block still releases the lock.
					m_ConnectionPoint.Advise(sinkObject, out pdwCookie);
					sinkObject.m_dwCookie = pdwCookie;
					sinkObject.m_OnQuerySettingsDelegate = value;
					m_aEventSinkHelpers.Add(sinkObject);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					// The count is taken before removal, and the loop breaks right after RemoveAt,
					// so the stale count never indexes past the end. Only the first sink whose
					// delegate equals the handler is removed, so a handler added twice needs two
					// removals. When nothing matches, nothing changes.
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_ITunerEvents_SinkHelper _ITunerEvents_SinkHelper = (_ITunerEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (_ITunerEvents_SinkHelper.m_OnQuerySettingsDelegate != null && _ITunerEvents_SinkHelper.m_OnQuerySettingsDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(_ITunerEvents_SinkHelper.m_dwCookie);
							// The count is the size before removal, so a count of 1 means the list
							// is now empty. For example, with two handlers added, removing one
							// sees count 2 and keeps the connection; removing the other sees count
							// 1, releases the connection point and clears both fields, so the next
							// add calls Init again.
							if (count <= 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Same add and remove pattern as OnQuerySettings, but the sink stores the handler in its
		/// end-print slot.
		/// </summary>
		public event _ITunerEvents_OnEndPrintEventHandler OnEndPrint
		{
			add
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_ITunerEvents_SinkHelper sinkObject = new _ITunerEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkObject, out pdwCookie);
					sinkObject.m_dwCookie = pdwCookie;
					sinkObject.m_OnEndPrintDelegate = value;
					m_aEventSinkHelpers.Add(sinkObject);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_ITunerEvents_SinkHelper _ITunerEvents_SinkHelper = (_ITunerEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (_ITunerEvents_SinkHelper.m_OnEndPrintDelegate != null && _ITunerEvents_SinkHelper.m_OnEndPrintDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(_ITunerEvents_SinkHelper.m_dwCookie);
							if (count <= 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Same pattern again for start-print handlers; all three events share one connection point
		/// and one sink list.
		/// </summary>
		public event _ITunerEvents_OnStartPrintEventHandler OnStartPrint
		{
			add
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_ITunerEvents_SinkHelper sinkObject = new _ITunerEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkObject, out pdwCookie);
					sinkObject.m_dwCookie = pdwCookie;
					sinkObject.m_OnStartPrintDelegate = value;
					m_aEventSinkHelpers.Add(sinkObject);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_ITunerEvents_SinkHelper _ITunerEvents_SinkHelper = (_ITunerEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (_ITunerEvents_SinkHelper.m_OnStartPrintDelegate != null && _ITunerEvents_SinkHelper.m_OnStartPrintDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(_ITunerEvents_SinkHelper.m_dwCookie);
							if (count <= 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Only stores the container, cast to IConnectionPointContainer, which throws
		/// InvalidCastException if it doesn't implement that interface. Nothing connects until a
		/// handler is added.
		/// </summary>
		public _ITunerEvents_EventProvider(object container)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
		}

		public void Dispose()
		{
			// Runs Finalize now, then tells the garbage collector not to call it again for this
			// instance.
			Finalize();
			System.GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// Methods that raise the three tuner events with a cookie; TunerClass implements them as calls
	/// into the COM object.
	/// </summary>
	[ComImport]
	[Guid("4CAE1528-46F4-4A97-BBD7-F5843B143B59")]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IProxy_ITunerEvents
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Fire_OnStartPrint(int cookie);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void Fire_OnEndPrint(int cookie);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void Fire_OnQuerySettings(int cookie);
	}
	/// <summary>
	/// Dual print-control interface. Late-bound callers dispatch by these DispId numbers, so they
	/// must match the component's own numbering.
	/// </summary>
	[ComImport]
	[Guid("54D7F66C-3094-40F6-ABCB-694794400AAD")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public partial interface ITuner
	{
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Apply();

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Revoke();

		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Reset();

		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void WaitForFinish();

		/// <summary>
		/// PrintFile, PrintFile2 and PrintFile3 take the same file and printer names, adding first
		/// a timeout and then flags. WaitForFinish2 likewise adds the timeout to WaitForFinish.
		/// </summary>
		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PrintFile([MarshalAs(UnmanagedType.BStr)] string FileName, [MarshalAs(UnmanagedType.BStr)] string prnname);

		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void WaitForFinish2([In] int initialTimeOut);

		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PrintFile2([MarshalAs(UnmanagedType.BStr)] string FileName, [MarshalAs(UnmanagedType.BStr)] string prnname, int initialTimeOut);

		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PrintFile3([MarshalAs(UnmanagedType.BStr)] string FileName, [MarshalAs(UnmanagedType.BStr)] string prnname, int initialTimeOut, uint flags);
	}
	/// <summary>
	/// Creatable COM class. ComSourceInterfaces declares _ITunerEvents as its outgoing interface,
	/// which is how its event members are tied to the sink-based provider.
	/// </summary>
	[ComImport]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("EEBC6859-7D54-469F-82F9-563F7CC318F9")]
	[ComSourceInterfaces("CalmeZa._ITunerEvents\0\0")]
	public partial class TunerClass : ITuner, Tuner, _ITunerEvents_Event, IProxy_ITunerEvents
	{
		/// <summary>
		/// Each extern member forwards to the COM object, with DispId values mirroring those of
		/// ITuner.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Apply();

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Revoke();

		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Reset();

		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WaitForFinish();

		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PrintFile([MarshalAs(UnmanagedType.BStr)] string FileName, [MarshalAs(UnmanagedType.BStr)] string prnname);

		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WaitForFinish2([In] int initialTimeOut);

		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PrintFile2([MarshalAs(UnmanagedType.BStr)] string FileName, [MarshalAs(UnmanagedType.BStr)] string prnname, int initialTimeOut);

		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PrintFile3([MarshalAs(UnmanagedType.BStr)] string FileName, [MarshalAs(UnmanagedType.BStr)] string prnname, int initialTimeOut, uint flags);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Fire_OnStartPrint(int cookie);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Fire_OnEndPrint(int cookie);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Fire_OnQuerySettings(int cookie);
	}
	/// <summary>
	/// Dispatch-only callback interface that the component calls on each advised sink. DispIds 1, 2
	/// and 3 select start-print, end-print and query-settings.
	/// </summary>
	[ComImport]
	[Guid("449CC6C8-3F86-4AD5-BE08-116114A23D01")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _ITunerEvents
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnStartPrint(int cookie);

		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnEndPrint(int cookie);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnQuerySettings(int cookie);
	}
	/// <summary>
	/// Handler types for the three events; each receives the cookie the component passes in its
	/// callback.
	/// </summary>
	[ComVisibleAttribute(false)]
	//[TypeLibType(TypeLibTypeFlags.FHidden)]
	public delegate void _ITunerEvents_OnEndPrintEventHandler(int cookie);
	[ComVisibleAttribute(false)]
	//[TypeLibType(TypeLibTypeFlags.FHidden)]
	public delegate void _ITunerEvents_OnQuerySettingsEventHandler(int cookie);
	[ComVisibleAttribute(false)]
	//[TypeLibType(TypeLibTypeFlags.FHidden)]
	public delegate void _ITunerEvents_OnStartPrintEventHandler(int cookie);
}
