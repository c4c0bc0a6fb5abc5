using System;
using System.IO;
using Xunit;

namespace CryptHelp4.Tests
{
    // Runs CryptHelp4's own Main with a command line, as the program that starts it does, and reads what it prints.
    public class CommandLineTests
    {
        static string Run(params string[] args)
        {
            var saved = Console.Out;
            var output = new StringWriter();
            Console.SetOut(output);
            try { typeof(CryptoZ).Assembly.EntryPoint.Invoke(null, new object[] { args }); }
            finally { Console.SetOut(saved); }
            return output.ToString().TrimEnd('\r', '\n');
        }

        const string Serial = "ABCDEFGHIJ0123456789";

        [Fact]
        public void SerialKeyedOpsRoundTripAndTheKeyDependsOnTheSerial()
        {
            string secret = Run("0", "licence-request 42", "False", Serial);
            Assert.NotEqual("error", secret);
            Assert.Equal("licence-request 42", Run("1", secret, Serial).TrimEnd('\0'));
            Assert.NotEqual(secret, Run("0", "licence-request 42", "False", "ZZZZZZZZZZ0123456789"));
            // issn true, or a serial that is not 20 characters long, falls back to the fixed key.
            Assert.Equal(Run("0", "licence-request 42", "True", Serial), Run("0", "licence-request 42", "False", ""));
            Assert.Equal("licence-request 42", Run("1", Run("0", "licence-request 42", "False", "short"), "").TrimEnd('\0'));
        }

        [Fact]
        public void FixedKeyOpsRoundTrip()
        {
            string secret = Run("2", "hello world");
            Assert.NotEqual("hello world", secret);
            Assert.Equal("hello world", Run("3", secret).TrimEnd('\0'));
        }

        [Fact]
        public void WrongArgumentsPrintError()
        {
            Assert.Equal("error", Run());
            Assert.Equal("error", Run("0", "text"));
            Assert.Equal("error", Run("9", "text"));
            Assert.Equal("False", Run("3", "not base64!"));
        }
    }
}
