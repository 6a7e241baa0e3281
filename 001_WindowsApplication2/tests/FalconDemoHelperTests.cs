/*
 * Checks that StringToByteArray reads 0x tokens of either case and throws on each malformed one.
 */
using System;
using Xunit;

namespace WindowsApplication2.Tests
{
	public class FalconDemoHelperTests
	{
		[Fact]
		public void StringToByteArrayReadsHexTokens()
		{
			Assert.Equal(new byte[] { 0x00, 0x0A, 0xFF, 0x7 }, FalconDemoHelper.StringToByteArray("0x00 0X0a 0xFF 0x7"));
			Assert.Empty(FalconDemoHelper.StringToByteArray(""));
		}

		[Theory]
		[InlineData("12")]
		[InlineData("0x")]
		[InlineData("0x1G")]
		[InlineData("0x100")]
		[InlineData("0x01  0x02")]
		public void StringToByteArrayThrowsOnBadToken(string text)
		{
			// A double space yields an empty token, which fails like the rest.
			Assert.ThrowsAny<Exception>(() => FalconDemoHelper.StringToByteArray(text));
		}
	}
}
