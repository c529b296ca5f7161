/*
 * Accepts or rejects a license key for a given control type by hashing the key and comparing the
 * digest with a value held for that type. The key's characters become bytes through
 * Encoding.Default and then go through SHA-1. BitConverter.ToString writes the 20-byte digest as
 * uppercase hex pairs joined by hyphens, which is the form every stored value uses.
 */
using System;
using Solvonex.Licensing;
using System.Text;
using System.Security.Cryptography;

namespace Solvonex.Instrumentation.Professional
{
  public class SolvonexLicenseProviderPro : SolvonexLicenseProvider
  {
    /// <summary>
    /// Returns true only when type is one of the listed types and the key's digest equals that
    /// type's entry. A null key makes GetBytes throw instead of returning false. Encoding.Default
    /// follows the machine's code page, so a key with non-ASCII characters may hash differently on
    /// different machines.
    /// </summary>
    protected override bool LicenseKeyValid(Type type, string licensekey)
    {
      //Initialize the HashAlgorithm
      HashAlgorithm SHA1 = HashAlgorithm.Create( "SHA1" );

      //Compute the hash value from the byte array of the license key
      byte[] Hash = SHA1.ComputeHash( System.Text.Encoding.Default.GetBytes( licensekey ) );

      //Hash value is a byte Array, convert it to string
      string HashString = BitConverter.ToString( Hash );

      // Each test compares type with ==, so a subclass of a listed type does not match. The digest
      // must match the entry on the same line, so a key for one type fails for every other. The
      // ordinal string comparison works because BitConverter always writes uppercase.
      if( type == typeof( MatrixButtons ) && HashString == "E6-8C-69-60-56-02-2B-5A-78-6B-CC-E2-0A-9A-D7-A3-07-B9-6F-96" ) return true;

      if( type == typeof( ClockAnalog ) && HashString == "CF-D5-16-5D-9F-72-B5-C1-99-E5-A3-BC-7C-03-21-50-97-49-A2-33" ) return true;

      if( type == typeof( Compass ) && HashString == "BF-CF-54-83-3C-36-59-05-81-C3-FB-F4-05-06-2C-9E-58-CC-94-26" ) return true;

      if( type == typeof( GaugeTube ) && HashString == "79-4E-52-23-75-CA-75-4C-FC-9E-8C-87-75-63-49-91-B7-54-74-D9" ) return true;

      if( type == typeof( ImageDisplay ) && HashString == "AF-87-8B-F5-5A-30-F1-69-32-A7-3C-8C-65-B9-DA-42-1A-04-B5-B3" ) return true;

      if( type == typeof( LcdMatrix ) && HashString == "27-57-0B-0C-BC-A6-0C-FC-AE-EE-D1-B6-DD-CF-E4-C8-EB-4F-2B-60" ) return true;

      if( type == typeof( LedArrow ) && HashString == "BB-79-AE-C7-41-72-0A-81-07-29-3B-38-B1-71-C0-9C-06-68-DD-2E" ) return true;

      if( type == typeof( MatrixLeds ) && HashString == "E7-48-13-AE-0A-19-1F-AA-7D-76-B6-E3-EF-41-87-01-8D-2F-1D-7A" ) return true;

      if( type == typeof( Motor ) && HashString == "80-DE-3F-FF-F3-D5-B2-5F-88-53-A8-F5-9F-6A-2A-E7-31-0C-12-BA" ) return true;

      if( type == typeof( ObjectCanvas ) && HashString == "85-01-E7-54-CE-65-60-22-72-93-74-E4-C0-60-7D-04-E7-4D-42-2E" ) return true;

      if( type == typeof( Panel ) && HashString == "A9-80-6A-96-94-42-68-11-DD-E4-D1-B6-06-72-DA-84-1A-F8-62-92" ) return true;

      if( type == typeof( PercentBar ) && HashString == "43-F2-10-6F-BC-38-DC-0E-C1-1D-86-AA-8B-19-6E-30-D8-0D-F3-9F" ) return true;

      if( type == typeof( PercentPie ) && HashString == "9F-FB-D5-7F-2C-DD-DA-D7-9D-3C-71-92-ED-38-EC-13-10-AF-1A-80" ) return true;

      if( type == typeof( PhonePad ) && HashString == "92-72-10-E4-E8-3E-66-1D-2A-A5-9F-29-C9-E7-C9-67-97-AB-1B-81" ) return true;

      if( type == typeof( Pipe ) && HashString == "94-6E-B9-AD-59-B4-FD-EB-95-72-38-71-07-54-D3-5F-3D-89-14-2E" ) return true;

      if( type == typeof( PipeJoint ) && HashString == "2E-02-2D-1B-29-34-55-BE-BF-54-04-F1-67-DD-44-B2-C1-A7-23-02" ) return true;

      if( type == typeof( SevenSegmentClockSmpte ) && HashString == "90-DC-BB-BA-D9-54-DD-59-BA-1F-E7-DD-26-FD-6D-6C-B3-D7-DA-4E" ) return true;

      if( type == typeof( SlidingCompass ) && HashString == "76-46-1C-DC-A1-07-F0-1B-EA-3E-7D-BF-39-67-C7-7E-2B-55-EF-87" ) return true;

      if( type == typeof( SlidingScale ) && HashString == "21-FF-E6-D1-90-54-B2-4A-72-DD-14-0A-F0-C7-A7-7C-28-BC-12-A2" ) return true;

      if( type == typeof( SpectrumDisplay ) && HashString == "B3-32-8B-CC-94-C3-2B-C8-A8-FE-9E-4A-92-B4-3A-D5-91-36-3C-C8" ) return true;

      if( type == typeof( SwitchLever ) && HashString == "E0-4C-A2-3E-E2-39-3B-FE-2E-68-52-DA-55-EA-9F-9D-E6-4E-70-CC" ) return true;

      if( type == typeof( SwitchQuad ) && HashString == "3F-EE-61-8F-43-29-B5-E5-93-80-8E-7F-73-04-64-F2-98-AE-5E-52" ) return true;

      if( type == typeof( SwitchRocker ) && HashString == "A9-6F-3A-28-90-0F-EE-B3-53-64-7D-C6-FA-AB-FB-12-5D-5A-06-1F" ) return true;

      if( type == typeof( SwitchRocker3Way ) && HashString == "A2-7A-BE-A2-6A-FE-68-BC-C5-12-E4-BF-28-CC-D0-44-63-8C-CB-85" ) return true;

      if( type == typeof( Tank ) && HashString == "9F-B8-85-C0-E7-48-D2-EB-F5-A4-FD-EC-BE-75-B9-03-BC-11-61-A6" ) return true;

      if( type == typeof( Valve ) && HashString == "FD-B4-2B-DA-A1-DE-78-CF-51-F9-40-AB-2E-F4-EF-EE-08-BC-21-A6" ) return true;

      // The tests are independent and each returns at once on a match, so their order does not
      // change the result.
      if( type == typeof( RotationDisplay ) && HashString == "F9-18-F4-4B-F6-27-9F-3F-2A-AE-19-15-A7-2C-E8-F6-54-15-2C-7F" ) return true;

      // Any type not listed, or a key whose digest matches no entry for its type, ends here as
      // invalid.
      return false;
    }
  }
}
