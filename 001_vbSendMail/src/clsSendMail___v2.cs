/*
 * Declares the COM interface through which managed code drives the mail-sending component. Callers
 * assign string, integer, bool and enum properties for the sender, recipients, message, server and
 * options. They then call Send, or Connect and Disconnect, and the runtime forwards each member to
 * the component object behind the interface. No values are held in managed fields, so every read
 * goes back to the component. Strings cross the boundary as BSTRs. Several helpers take In/Out ref
 * strings whose final value is copied back, so callers pass variables rather than literals.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace vbSendMail
{
	/// <summary>
	/// ComImport with this GUID tells the runtime to query the component for exactly this
	/// interface, so any change to the GUID makes casts to this type fail. No InterfaceType
	/// attribute is given, so the interface is treated as dual and the declaration order of members
	/// must keep matching the component's layout; reordering or inserting members misroutes calls.
	/// </summary>
	[Guid("4196C56F-7EB4-11D4-B1B5-00105AA5CCFF")]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ComImport]
	public interface clsSendMail___v2
	{
		/// <summary>
		/// InternalCall with MethodCodeType.Runtime means there is no managed body and the runtime
		/// supplies the call. A failing HRESULT from the component surfaces as an exception rather
		/// than a return value.
		/// </summary>
		[DispId(1610809370)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Shutdown();

		/// <summary>
		/// The property and both of its accessors carry the same DispId. Keep them identical when
		/// editing, or late-bound and early-bound callers reach different members.
		/// </summary>
		[DispId(1745027095)]
		string Subject
		{
			[DispId(1745027095)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027095)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// The lowercase name is kept as it stands. Binding goes by position and DispId, so the
		/// managed name alone does not affect which member is called.
		/// </summary>
		[DispId(1745027094)]
		string from
		{
			[DispId(1745027094)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027094)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027093)]
		string FromDisplayName
		{
			[DispId(1745027093)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027093)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027092)]
		string CcDisplayName
		{
			[DispId(1745027092)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027092)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027091)]
		string CcRecipient
		{
			[DispId(1745027091)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027091)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// ENCODE_METHOD has no MarshalAs attribute, so it travels as the enum's underlying
		/// integer; a value outside the component's range is not checked on this side.
		/// </summary>
		[DispId(1745027090)]
		ENCODE_METHOD EncodeType
		{
			[DispId(1745027090)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027090)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027089)]
		string Recipient
		{
			[DispId(1745027089)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027089)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027088)]
		string RecipientDisplayName
		{
			[DispId(1745027088)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027088)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027087)]
		string ReplyToAddress
		{
			[DispId(1745027087)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027087)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027086)]
		string Message
		{
			[DispId(1745027086)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027086)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// SMTPHost is split into explicit get_ and set_ methods marked SpecialName because its
		/// setter takes the value by reference, which a C# property cannot express. Both halves
		/// share one DispId, so the component still sees a single property.
		/// </summary>
		[DispId(1745027085)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		string get_SMTPHost();

		/// <summary>
		/// The host string goes in and comes back out, so after the call the caller's variable
		/// holds whatever the component left in p0.
		/// </summary>
		[DispId(1745027085)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		void set_SMTPHost([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

		[DispId(1745027084)]
		int SMTPPort
		{
			[DispId(1745027084)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027084)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// Send takes no arguments, so the message is built entirely from properties already set on
		/// this object; assign them before calling.
		/// </summary>
		[DispId(1610809373)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Send();

		/// <summary>
		/// The return is marshaled from a VARIANT to object, so its runtime type depends on what
		/// the component puts in it. Check the type before converting it.
		/// </summary>
		[DispId(1610809375)]
		[return: MarshalAs(UnmanagedType.Struct)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		object IsValidEmailAddress([In][Out][MarshalAs(UnmanagedType.BStr)] ref string AddressString);

		/// <summary>
		/// Only Address is required. The C# compiler lets COM callers omit the optional ref
		/// arguments, which then start as empty strings and false. Because all four are In/Out,
		/// anything the component writes to them is copied back alongside the bool result.
		/// </summary>
		[DispId(1610809384)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		bool Ping([In][Out][MarshalAs(UnmanagedType.BStr)] ref string Address, [In][Out][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string RoundTripTime, [In][Out][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string DataSize, [In][Out][Optional][DefaultParameterValue(false)] ref bool DataMatch);

		[DispId(1610809386)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		string GetIPHost();

		/// <summary>
		/// sHostName is passed by reference and copied back after the call, so a modified host name
		/// can replace the caller's value.
		/// </summary>
		[DispId(1610809387)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		string GetIPAddress([In][Out][MarshalAs(UnmanagedType.BStr)] ref string sHostName);

		/// <summary>
		/// VALIDATE_METHOD, like the other enums here, travels as its underlying integer.
		/// </summary>
		[DispId(1745027083)]
		VALIDATE_METHOD EmailAddressValidation
		{
			[DispId(1745027083)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027083)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// VALIDATE_HOST_METHOD is a separate enum type from the one used by
		/// EmailAddressValidation, so values of the two are not interchangeable without a cast.
		/// </summary>
		[DispId(1745027082)]
		VALIDATE_HOST_METHOD SMTPHostValidation
		{
			[DispId(1745027082)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027082)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027081)]
		string Attachment
		{
			[DispId(1745027081)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027081)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// The three integers below are plain 32-bit values. No range or unit is enforced on the
		/// managed side, so zero or negative values reach the component unchanged.
		/// </summary>
		[DispId(1745027080)]
		int ConnectTimeout
		{
			[DispId(1745027080)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027080)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027079)]
		int MessageTimeout
		{
			[DispId(1745027079)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027079)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027078)]
		int ConnectRetry
		{
			[DispId(1745027078)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027078)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027077)]
		bool PersistentSettings
		{
			[DispId(1745027077)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027077)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// Username and Password are ordinary BSTR properties. Reading them returns the component's
		/// current string in managed memory, like any other property here.
		/// </summary>
		[DispId(1745027076)]
		string Username
		{
			[DispId(1745027076)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027076)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027075)]
		string Password
		{
			[DispId(1745027075)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027075)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027074)]
		bool UseAuthentication
		{
			[DispId(1745027074)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027074)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027073)]
		string ContentBase
		{
			[DispId(1745027073)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027073)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027072)]
		bool AsHTML
		{
			[DispId(1745027072)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027072)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// strFile is In only and passed by value, so the component cannot change it. strDefault is
		/// an optional ref that starts as "application/octet-stream" when omitted and is copied
		/// back after the call.
		/// </summary>
		[DispId(1610809408)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		string GetContentType([In][MarshalAs(UnmanagedType.BStr)] string strFile, [In][Out][Optional][DefaultParameterValue("application/octet-stream")][MarshalAs(UnmanagedType.BStr)] ref string strDefault);

		/// <summary>
		/// DispIds are not in declaration order; for example, this one is higher than those of the
		/// members that follow. Never renumber them to match position, because the component
		/// dispatches by these exact values.
		/// </summary>
		[DispId(1745027137)]
		string BccRecipient
		{
			[DispId(1745027137)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027137)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027140)]
		string Delimiter
		{
			[DispId(1745027140)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(1745027140)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027139)]
		MAIL_PRIORITY Priority
		{
			[DispId(1745027139)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027139)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		[DispId(1745027138)]
		bool Receipt
		{
			[DispId(1745027138)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027138)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// Connect reports an outcome as a bool, but an HRESULT failure still raises an exception,
		/// so callers handle both paths. Neither Connect nor Disconnect takes arguments, so they
		/// work from state already set on the component.
		/// </summary>
		[DispId(1610809415)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		bool Connect();

		[DispId(1610809416)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Disconnect();

		/// <summary>
		/// IPDomain is optional and starts as an empty string when omitted. As an In/Out ref, it
		/// may come back changed.
		/// </summary>
		[DispId(1610809419)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		string MXQuery([In][Out][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string IPDomain);

		/// <summary>
		/// POP3Host follows the same split get_/set_ pattern as SMTPHost, with a by-reference
		/// setter that copies the string back to the caller.
		/// </summary>
		[DispId(1745027149)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		string get_POP3Host();

		[DispId(1745027149)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		void set_POP3Host([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

		[DispId(1745027148)]
		bool UsePopAuthentication
		{
			[DispId(1745027148)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[param: In]
			[DispId(1745027148)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			set;
		}

		/// <summary>
		/// str2Decode is In only and passed by value, so the input stays unchanged and the decoded
		/// text arrives only as the returned BSTR.
		/// </summary>
		[DispId(1610809429)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		string DecodeBase64String([In][MarshalAs(UnmanagedType.BStr)] string str2Decode);
	}
}
