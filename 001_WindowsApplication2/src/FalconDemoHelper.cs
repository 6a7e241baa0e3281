using System;

namespace WindowsApplication2
{
	/// <summary>
	/// Conversions shared by the property dialogs.
	/// </summary>
	public class FalconDemoHelper
	{
		/// <summary>
		/// Turns space-separated tokens such as "0x00 0x1F" into bytes. Each token is 0x or 0X
		/// followed by the hex digits of one byte; anything else throws. Empty text gives no bytes.
		/// </summary>
		public static byte[] StringToByteArray(string text)
		{
			if (text.Length == 0)
				return new byte[0];
			string[] tokens = text.Split(' ');
			byte[] bytes = new byte[tokens.Length];
			for (int i = 0; i < tokens.Length; i++)
			{
				string token = tokens[i];
				string digits = token.StartsWith("0x", StringComparison.OrdinalIgnoreCase) ? token.Substring(2) : "";
				if (digits.Length == 0 || !Array.TrueForAll(digits.ToCharArray(), Uri.IsHexDigit))
					throw new FormatException("Token '" + token + "' is not in the format 0x00");
				// ToByte throws OverflowException on a value over 0xFF.
				bytes[i] = Convert.ToByte(digits, 16);
			}
			return bytes;
		}
	}
}
