/*
 * Exposes an existing mail-sending COM component to managed code as an interface. The runtime
 * forwards every member to the COM object, so no state is kept on the managed side. Each property
 * read or write is a separate call into the component, and the settings written through properties
 * stay in that object until a later method such as Send, Connect or MXQuery runs. Strings cross
 * the boundary as BSTRs. The two host settings are exposed as explicit get_/set_ method pairs
 * rather than properties because their setters take the value by reference.
 */
namespace vbSendMail
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid binds the interface to an existing COM interface with that
    /// identifier, not to a managed one. Without an InterfaceType attribute the interface is
    /// treated as dual. Calls can then go through the vtable, so member order, signatures and
    /// dispatch IDs must keep matching the component; reordering or removing members here can route
    /// calls to the wrong entry.
    /// </summary>
    [ComImport, Guid("FFCD78CD-A9BB-4E9D-BE92-EF4C60123D0C"), TypeLibType((short) 0x10)]
    public interface clsSendMail___v5
    {
        /// <summary>
        /// InternalCall with no body means the runtime supplies the call and routes it to the COM
        /// object; every member below follows the same pattern.
        /// </summary>
        [DispId(0x6003001a), MethodImpl(MethodImplOptions.InternalCall)]
        void Shutdown();

        /// <summary>
        /// The getter and setter share one dispatch ID, and COM tells them apart by the kind of
        /// invoke (property get or put). The same pairing holds for every property in this
        /// interface.
        /// </summary>
        [DispId(0x68030017)]
        string Subject
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030017)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            // The value is marshaled in only, so a caller's string is copied to a new BSTR and
            // nothing is written back.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030017)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030016)]
        string from
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030016)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030016)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030015)]
        string FromDisplayName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030015)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030015)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030014)]
        string CcDisplayName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030014)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030014)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030013)]
        string CcRecipient
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030013)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030013)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Enum-typed properties carry no MarshalAs, so the value crosses the boundary as the
        /// enum's underlying integer.
        /// </summary>
        [DispId(0x68030012)]
        ENCODE_METHOD EncodeType
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030012)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030012)]
            [param: In]
            set;
        }

        [DispId(0x68030011)]
        string Recipient
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030011)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030011)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030010)]
        string RecipientDisplayName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030010)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030010)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x6803000f)]
        string ReplyToAddress
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000f)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000f)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x6803000e)]
        string Message
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// The BSTR that comes back is converted to a new managed string on each call.
        /// </summary>
        [SpecialName, DispId(0x6803000d), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_SMTPHost();
        /// <summary>
        /// The setter takes the host by ref with In and Out, so the caller must pass a variable,
        /// not a literal. Whatever the component leaves in the BSTR after the call is copied back
        /// into that variable. A C# property setter cannot declare a by-ref value, so callers use
        /// this method directly, for example set_SMTPHost(ref host).
        /// </summary>
        [SpecialName, DispId(0x6803000d), MethodImpl(MethodImplOptions.InternalCall)]
        void set_SMTPHost([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

        /// <summary>
        /// Plain int, passed by value in both directions with no conversion.
        /// </summary>
        [DispId(0x6803000c)]
        int SMTPPort
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)]
            [param: In]
            set;
        }

        /// <summary>
        /// Send returns nothing. Because PreserveSig is not set, a failing HRESULT from the
        /// component is raised by the runtime as an exception, so callers see failures as
        /// exceptions rather than return codes. The same holds for every member here.
        /// </summary>
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall)]
        void Send();
        /// <summary>
        /// UnmanagedType.Struct on an object return means a VARIANT, so the caller gets whatever
        /// type the component places in it and must check that type before casting. The address is
        /// passed In/Out, so the component may rewrite the caller's string.
        /// </summary>
        [DispId(0x6003001f), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IsValidEmailAddress([In, Out, MarshalAs(UnmanagedType.BStr)] ref string AddressString);
        /// <summary>
        /// The address and the three optional arguments are all In/Out refs, so values the
        /// component writes into RoundTripTime, DataSize and DataMatch come back in the caller's
        /// variables after the call. When they are omitted, the recorded defaults are two empty
        /// strings and false. The bool return is the only other result.
        /// </summary>
        [DispId(0x60030028), MethodImpl(MethodImplOptions.InternalCall)]
        bool Ping([MarshalAs(UnmanagedType.BStr), In, Out] ref string Address, [DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr), Optional, In, Out] ref string RoundTripTime, [DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr), Optional, In, Out] ref string DataSize, [DefaultParameterValue(false), Optional, In, Out] ref bool DataMatch);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002a)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetIPHost();
        /// <summary>
        /// sHostName is In/Out, so the caller's variable may be changed by the call as well as used
        /// as its input.
        /// </summary>
        [DispId(0x6003002b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetIPAddress([MarshalAs(UnmanagedType.BStr), In, Out] ref string sHostName);

        [DispId(0x6803000b)]
        VALIDATE_METHOD EmailAddressValidation
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)]
            [param: In]
            set;
        }

        [DispId(0x6803000a)]
        VALIDATE_HOST_METHOD SMTPHostValidation
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)]
            [param: In]
            set;
        }

        [DispId(0x68030009)]
        string Attachment
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030009)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030009)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030008)]
        int ConnectTimeout
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030008)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030008)]
            [param: In]
            set;
        }

        [DispId(0x68030007)]
        int MessageTimeout
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030007)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030007)]
            [param: In]
            set;
        }

        [DispId(0x68030006)]
        int ConnectRetry
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)]
            [param: In]
            set;
        }

        /// <summary>
        /// Like the other bool properties, this flag is stored in the component and is not cached
        /// on the managed side.
        /// </summary>
        [DispId(0x68030005)]
        bool PersistentSettings
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030005)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030005)]
            [param: In]
            set;
        }

        /// <summary>
        /// Username and Password are plain BSTR properties with the same in-only setter marshaling
        /// as Subject.
        /// </summary>
        [DispId(0x68030004)]
        string Username
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030004)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030004)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030003)]
        string Password
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030002)]
        bool UseAuthentication
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)]
            [param: In]
            set;
        }

        [DispId(0x68030001)]
        string ContentBase
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030000)]
        bool AsHTML
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000)]
            [param: In]
            set;
        }

        /// <summary>
        /// strFile is in only and is never written back, while strDefault is an In/Out ref with a
        /// recorded default of "application/octet-stream". Only the result string and any change to
        /// strDefault reach the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030040)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetContentType([In, MarshalAs(UnmanagedType.BStr)] string strFile, [DefaultParameterValue("application/octet-stream"), In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string strDefault);

        [DispId(0x68030041)]
        string BccRecipient
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030041)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030041)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Stored in the component like any other string property; this interface does not show how
        /// the component applies it.
        /// </summary>
        [DispId(0x68030044)]
        string Delimiter
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030044)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030044)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(0x68030043)]
        MAIL_PRIORITY Priority
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030043)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030043)]
            [param: In]
            set;
        }

        [DispId(0x68030042)]
        bool Receipt
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030042)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030042)]
            [param: In]
            set;
        }

        /// <summary>
        /// The bool reports the outcome of Connect, and a failing HRESULT still surfaces as an
        /// exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030047)]
        bool Connect();
        /// <summary>
        /// Takes and returns nothing; any failure reaches the caller only as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030048)]
        void Disconnect();
        /// <summary>
        /// IPDomain is an optional In/Out ref whose recorded default is an empty string. The
        /// returned BSTR is a separate result from anything the component writes back into
        /// IPDomain.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003004b)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MXQuery([DefaultParameterValue(""), In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string IPDomain);

        /// <summary>
        /// Same get_/set_ pattern as the SMTP host pair, and the reasons given there apply here.
        /// </summary>
        [SpecialName, DispId(0x6803004d), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_POP3Host();
        /// <summary>
        /// As with set_SMTPHost, the caller's variable may hold a changed value after this call
        /// returns.
        /// </summary>
        [SpecialName, DispId(0x6803004d), MethodImpl(MethodImplOptions.InternalCall)]
        void set_POP3Host([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);

        [DispId(0x6803004c)]
        bool UsePopAuthentication
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803004c)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803004c)]
            [param: In]
            set;
        }

        /// <summary>
        /// The input is marshaled in only, so the caller's string is never modified. The decoded
        /// text comes back as a new BSTR, converted to a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030055)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DecodeBase64String([MarshalAs(UnmanagedType.BStr), In] string str2Decode);
    }
}
