/*
 * Exception whose ToString returns only the stored message, or null when built without one.
 */
using System;

namespace VScanComm.Exceptions
{
	internal class TextFileParsingException : Exception
	{
		private string m_msg;

		public TextFileParsingException()
		{
		}

		public TextFileParsingException(string msg)
		{
			m_msg = msg;
		}

		public override string ToString()
		{
			return m_msg;
		}
	}
}
