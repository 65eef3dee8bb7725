using System;
using VScanComm.Database;
using VScanComm.GallatecObjects;
using System.Threading;
using VScanComm.Types;

namespace VScanComm.GallatecObjects
{
    /// <summary>
    /// A Database object, from which all database can be accessed.
    /// </summary>
    public class DatabaseObject : GallatecObject
    {
        /// <summary>
        /// Upper bound on one outgoing message in bytes, counting the 2-byte message id, so at most
        /// 248 bytes of payload fit after the id.
        /// </summary>
        private const int MSG_SIZE = 250;

        /// <summary>
        /// Pause after each SetProperty call while sending; at zero the messages go out back to
        /// back.
        /// </summary>
        private const int SEND_MESSAGE_DELAY = 0;

        // size of record prefix = 5
        private const int SIZE_OF_REC_PREFIX = 5; // overhead: 2 bytes = index, 1 byte = modification flags, 2 bytes = action flags

        // size of record modification item = 4
        private const int SIZE_OF_MOD_ITEM_INFO = 4; // overhead: 2 bytes = index, 1 byte = modification flags, 1 byte = reserved


        // size of string property name
        private const int TEMPLATE_NAME_SIZE = 10;

        // size of string property name
        private const int ACTION_NAME_SIZE = 10;

        /// <summary>
        /// End markers sent as a bare 2-byte message id; as big-endian values they are 65535, 65534
        /// and 65533, matching the END_OF_ constants checked on receive.
        /// </summary>
        private static byte[] endoftemplatedatamsg = new byte[] { 0xFF, 0xFF };
        private static byte[] endofrecorddatamsg = new byte[] { 0xFF, 0xFE };
        private static byte[] endofmodificationdatamsg = new byte[] { 0xFF, 0xFD };

        // constants used as "index"parameters 
        private const int END_OF_TEMPLATE_DATA = 65535;
        private const int END_OF_RECORD_DATA = 65534;
        private const int END_OF_MODIFICATION_DATA = 65533;
        /// <summary>
        /// Taken from the frame level, not the message id sequence; no message id in the shown
        /// transfers reaches it.
        /// </summary>
        private const int END_OF_TRANSFER = 65520; // frame level!

        // properties
        private const byte PROP_CHANGEDRECORDS = 0;
        private const byte PROP_ALLRECORDS = 1;
        private const byte PROP_TEMPLATES = 2;
        private const byte PROP_NUMBEROFRECORDS = 3;

        private enum DataTransferSection
        {
            Idle,
            Templates,
            Records,
            Modifications
        }

        /// <summary>
        /// Receive state machine: Idle, then Templates, then Records, then Modifications. Each
        /// section ends on its own end marker, and a message number out of sequence ends the
        /// listener.
        /// </summary>
        private DataTransferSection m_ReceivingDataSection = DataTransferSection.Idle;

        private ushort nrofrecords = 0;	// number of records sent when getting database
		private ushort nrofmoditems = 0;	// number of modification items sent when getting database
		
		// template globals (when getting database)
		private byte nrofactions = 0;					// number of actions in template
		private byte nrofactionsreceived = 0;			// number of actions received in template
		private byte nrofcolumnspermessage = 0;
		private byte nrofmessagespercolumn = 0;
		private int columnsize = 0;
		
		private byte nrofrecordspermsg = 0;
		private byte nrofmessagesperrecord = 0;
		
		private VScanTable m_Table = null;

		/// <summary>
		/// Next message number accepted in the current section. It restarts at 0 when the Records
		/// and Modifications sections begin, and the template section starts at 1 because message 0
		/// carries the template header.
		/// </summary>
		private short m_ExpectingMessageNr = 0;

		// for template #actions + #column structure
		private bool m_ExpectingFirstPartTemplateMsg = false;

		/// <summary>
		/// Occurs when getting records from V-scan
		/// </summary>
        public event GetRecordsHandler OnGetRecords;

		/// <summary>
		/// Occurs when setting records to V-scan
		/// </summary>
        public event SetRecordsHandler OnSetRecords;

		/// <summary>
		/// Occurs when getting templates from V-scan
		/// </summary>
		public event GetTemplatesHandler OnGetTemplates;

		/// <summary>
		/// Occurs when setting templates to v-scan
		/// </summary>
		public event SetTemplatesHandler OnSetTemplates;
		#region Ctor

		/// <summary>
		/// Public constructor for the DatabaseObject
		/// </summary>
		/// <param name="address"></param>
		/// <param name="commHandler"></param>
        public DatabaseObject(byte address, P3eCommHandler commHandler)
            : base((int)GallatecObjectType.Database, address, commHandler)
		{}
		#endregion

		#region Public get/set properties

		/// <summary>
		/// Reassembly state for records and template columns that span several messages; it carries
		/// over between calls to the handlers.
		/// </summary>
		private byte[] recorddata = null;
		private byte[] col = null;
		private int dataindex = 0;
		
		// temporary record info
		private int? recordindex = null;
		private byte recordmodflags = 0;
		private short recordactionflags = 0;
		
		// temporary for handling template data
		private int msgcolnr;
		
		/// <summary>
		/// Get/Set records from/to V-Scan
		/// </summary>
		public VScanTable ChangedRecords
		{
			// The request only starts the transfer and always returns null. The table is built by
			// the message handlers and handed out through OnGetRecords.
			get 
			{
				return GetRecords(PROP_CHANGEDRECORDS);
			}
		}
		
		public VScanTable AllRecords
		{
			get 
			{
				return GetRecords(PROP_ALLRECORDS);
			}
			// Sends the template first, then a header message with id 0 and a 2-byte big-endian
			// record count, then the record data, then the end-of-record marker. Any failed
			// SetProperty stops the transfer silently.
			set
			{
				VScanTemplate[] templates = new VScanTemplate[1];
				templates[0] = value.Template;
				// start with sending template to V-Scan
				Templates = templates;
				
				// An empty template has no record bytes to send, so only the template goes out.
				if (value.Template.RecordSize == 0)
					return;
				
				int msgid = 0;

				byte[] msg = new byte[4];
				msg[0] = (byte)((msgid & 0xFF00) >> 8);
				msg[1] = (byte)(msgid & 0xFF);
				msg[2] = (byte)((value.Count & 0xFF00) >> 8);
				msg[3] = (byte)(value.Count & 0xFF);
					
				if ( !SetProperty(PROP_ALLRECORDS, msg) )
					return;
					
				Thread.Sleep(SEND_MESSAGE_DELAY);
				
				msgid++;
				// msgID
				// num records (2 bytes)
				// record data...
				// then end-of-record-data

				// make sure we fit into one message
				int nrseperatorbytes = 2;

				// Records per message after the 2-byte id and 2 more reserved bytes. Example:
				// RecordSize 20 gives (250-2-2)/20 = 12 records per message.
				int nrofrecpermsg = (MSG_SIZE - 2 - nrseperatorbytes) / value.Template.RecordSize;
				
				if (nrofrecpermsg == 0)	// record size greater than one message
				{
					// A record larger than one message is split into chunks of at most 248 bytes.
					// Every chunk uses the next message id, so the ids count chunks rather than
					// records.
					for (ushort rec = 0; rec < value.Count; rec++)
					{
						byte[] r = value.GetRecord(rec).RecordData;
						
						for (int index = 0; index < r.Length; )
						{
							// A chunk is full-size when at least MSG_SIZE-4 bytes remain.
							// Otherwise it holds only the remainder plus the 2-byte id.
							if (r.Length - index >= MSG_SIZE - 4)
								msg = new byte[MSG_SIZE - 2];
							else
								msg = new byte[r.Length-index+2];
							
							msg[0] = (byte)((msgid & 0xFF00) >> 8);
							msg[1] = (byte)(msgid++ & 0xFF);
							
							Array.Copy(r, index, msg, 2, msg.Length -2);
							index += msg.Length -2;
							
							if ( !SetProperty(PROP_ALLRECORDS, msg) )
								return;

							Thread.Sleep(SEND_MESSAGE_DELAY);
						}
					}
				}
				else
				{
					// The last message is shortened to the records left, so no message carries
					// padding.
					int nrofrecordstotransfer = nrofrecpermsg;
					int nrofrecordssent = 0;
					
					while (nrofrecordssent < value.Count)
					{
						if (value.Count - nrofrecordssent < nrofrecpermsg)
							nrofrecordstotransfer = value.Count - nrofrecordssent;
						
						int size = nrseperatorbytes + nrofrecordstotransfer * value.Template.RecordSize;
						
						int index = nrseperatorbytes;
						
						msg = new byte[size];

						msg[0] = (byte)((msgid & 0xFF00) >> 8);
						msg[1] = (byte)(msgid & 0xFF);

						for (int i = 0; i < nrofrecordstotransfer; i++)
						{
							byte[] r = value.GetRecord(nrofrecordssent).RecordData;
							Array.Copy(r, 0, msg, index, r.Length);
							nrofrecordssent++;
							index += value.Template.RecordSize;
							// The total reported is Count+1 while sending, so progress only
							// reaches the total with the final call after the end marker.
							if (OnSetRecords != null)
								OnSetRecords(this, value.Count +1, nrofrecordssent);
						}
						
						if ( !SetProperty(PROP_ALLRECORDS, msg) )
							return;

						Thread.Sleep(SEND_MESSAGE_DELAY);
						
						msgid++;
					}
				}

				// End record data transfer
				if ( !SetProperty(PROP_ALLRECORDS, endofrecorddatamsg) )
					return;

				Thread.Sleep(SEND_MESSAGE_DELAY);

				if (OnSetRecords != null)
					OnSetRecords(this, value.Count, value.Count);
			}
		}
		

		/// <summary>
		/// Only value[0] defines the header, the actions and the action count. Every template in
		/// the array is sent with value[0]'s action count, and the oversized-column path sends only
		/// value[0].
		/// </summary>
		public VScanTemplate[] Templates
		{
			// Like AllRecords, the request only starts the transfer and returns null. The device
			// answers with the template section the setter sends (header, actions, columns, end
			// marker), and the template is handed out through OnGetTemplates.
			get
			{
				GetRecords(PROP_TEMPLATES);
				return null;
			}
			set
			{
				byte[] msg = new byte[0];
				
				// Header layout: 2-byte id, 10-byte name, property count, property numbers, then 1
				// byte with the number of actions, giving 13 + nrprop + 1 bytes in all.
				int nrprop = value[0].ColumnPropertyInfo.GetNumberOfProperties();
				
				// size with extra byte for "#actions"
				int size = 13 + nrprop + 1;
				
				msg = new byte[size];
				int index;

				// first send template info
				int msgid = 0;
				
				msg[0] = (byte)((msgid & 0xFF00) >> 8);
				msg[1] = (byte)(msgid & 0xFF);

				index = 2;

				byte[] name = Utils.ConvertStringToASCIIBytes(value[0].Name);
				// Copies exactly 10 bytes, so the converted name must be at least 10 bytes long or
				// Array.Copy throws.
				Array.Copy(name, 0, msg, index, TEMPLATE_NAME_SIZE);
				index += TEMPLATE_NAME_SIZE;
				
				msg[index++] = (byte)nrprop;
				for (int i = 0; i < nrprop; i++)
				{
					msg[index++] = (byte)value[0].ColumnPropertyInfo.GetColumnPropertyNumber(i);
				}
				
				// extra byte for "#actions"
				msg[index++] = (byte)(value[0].GetNumberOfActions());

				if ( !SetProperty(PROP_TEMPLATES, msg) )
					return;
					
				
				Thread.Sleep(SEND_MESSAGE_DELAY);
				
				// then send available actions
				for (int i = 0; i < value[0].GetNumberOfActions(); i++)
				{
					byte[] actionbytes = value[0].GetAction(i).GetActionAsByteArray();
					msg = new byte[actionbytes.Length + 2];
					msgid++;
					msg[0] = (byte)((msgid & 0xFF00) >> 8);
					msg[1] = (byte)(msgid & 0xFF);
					Array.Copy(actionbytes, 0, msg, 2, actionbytes.Length);

					if ( !SetProperty(PROP_TEMPLATES, msg) )
						return;

					Thread.Sleep(SEND_MESSAGE_DELAY);
				}
				
				// Each column is sent with its base bytes followed by one block per action, and
				// this sum is the width of that unit.
				int columnsizewithactions = value[0].ColumnPropertyInfo.ColumnSize;
				columnsizewithactions += value[0].GetActionListSize();
				
				// make sure we fit into one message
				int nrofcolumnpermsg = (MSG_SIZE - 4) / columnsizewithactions;
				
				// Column data takes the id after the last action message.
				msgid++;

				if (nrofcolumnpermsg == 0)	// column greater than one message
				{
					// send column by column
					index = 2;
					for (ushort col = 0; col < value[0].Count; col++)
					{
						byte[] c = new byte[columnsizewithactions];
						byte[] cbytes = value[0].GetColumnAsByteArray(col);
						int index2 = 0;
						Array.Copy(cbytes, 0, c, index2, cbytes.Length);
						index2 += cbytes.Length;

						for (int i = 0; i < value[0].GetNumberOfActions(); i++)
						{
							byte[] cwithactions = value[0].GetColumnAsByteArray(i, col);

							if (cwithactions == null)
								return;

							Array.Copy(cwithactions, 0, c, index2, cwithactions.Length);
							index2 += cwithactions.Length;
						}

						// Resets the offset so the assembled column is sent from the start in
						// chunks of at most 248 bytes.
						index2 = 0;
						
						while (index2 < c.Length)
						{
							if (c.Length - index2 >= MSG_SIZE - 4)
								msg = new byte[MSG_SIZE - 2];
							else
								msg = new byte[c.Length - index2 + 2];
							
							msg[0] = (byte)((msgid & 0xFF00) >> 8);
							msg[1] = (byte)(msgid++ & 0xFF);
							
							Array.Copy(c, index2, msg, 2, msg.Length - 2);
							index2 += msg.Length -2;

							if ( !SetProperty(PROP_TEMPLATES, msg) )
								return;
							
							Thread.Sleep(SEND_MESSAGE_DELAY);
						}
					}
				}
				else
				{
					int nrofcoltotransfer = nrofcolumnpermsg;
					// nrofcoltotransfer is never reset between tables, so a short final message in
					// one table also limits the next table.
					for (int table = 0; table < value.Length; table++)
					{
						int nrofcolsent = 0;
						
						while (nrofcolsent < value[table].Count)
						{
							if (value[table].Count - nrofcolsent < nrofcoltotransfer)
								nrofcoltotransfer = value[table].Count - nrofcolsent;

							size = nrofcoltotransfer * columnsizewithactions + 2;
							
							msg = new byte[size];
	
							msg[0] = (byte)((msgid & 0xFF00) >> 8);
							msg[1] = (byte)(msgid & 0xFF);
	
							index = 2;
							for (int i = 0; i < nrofcoltotransfer; i++)
							{
								byte[] c = value[table].GetColumnAsByteArray(nrofcolsent);

								if (c == null)
									return;

								Array.Copy(c, 0, msg, index, c.Length);
								index += c.Length;

								for (int j = 0; j < value[0].GetNumberOfActions(); j++)
								{
									byte[] cwithactions = value[table].GetColumnAsByteArray(j, nrofcolsent);

									if (cwithactions == null)
										return;

									Array.Copy(cwithactions, 0, msg, index, cwithactions.Length);
									index += cwithactions.Length;
								}

								nrofcolsent++;
							}
							
							if ( !SetProperty(PROP_TEMPLATES, msg) )
								return;

							Thread.Sleep(SEND_MESSAGE_DELAY);
							
							// Message ids advance once per column message here, at the end of
							// the loop.
							msgid++;
						}
						
						if (OnSetTemplates != null)
						    OnSetTemplates(this, value.Length, table+1);
					}
				}
				// End template data transfer
				if ( !SetProperty(PROP_TEMPLATES, endoftemplatedatamsg) )
					return;

				Thread.Sleep(SEND_MESSAGE_DELAY);

				if (OnSetTemplates != null)
					OnSetTemplates(this, value.Length, value.Length);
			}
		}
		
		/// <summary>
		/// Get the number of records defined in the V-Scan
		/// </summary>
		public short NumberOfRecords
		{
			get
			{
				byte[] value = GetProperty(PROP_NUMBEROFRECORDS);
				
				if (value != null && value.Length == 4)
				{
					// Count is the big-endian value in bytes 2 and 3 of a 4-byte reply. Any other
					// reply length reads as 0, and counts above 32767 turn negative.
					short nrofrecords = (short)(value[2] << 8);
					nrofrecords += value[3];
					
					return nrofrecords;
				}
				else
				{
					return 0;
				}
			}		
		}
		#endregion

		/// <summary>
		/// Parses the template header reply: 2 bytes, a 2-byte id that must be 0, a 10-byte name,
		/// the column count at byte 14, the column numbers, and an optional byte with the action
		/// count. The rest arrives through OnEventMessageReceived.
		/// </summary>
		private VScanTable GetRecords(byte modeproperty)
		{
			if (modeproperty != PROP_ALLRECORDS && modeproperty != PROP_CHANGEDRECORDS && modeproperty != PROP_TEMPLATES)
				return null;

			m_ExpectingMessageNr = 0;
			m_ReceivingDataSection = DataTransferSection.Idle;

			byte[] value = GetProperty(modeproperty, true);
			
			if (value != null && value.Length >= 15 && value.Length >= 15 + value[14])
			{
				ushort id = (ushort)((value[2] << 8) + value[3]);
				
				// if response is not id=0, then it is an error
				if (id != 0)
					return null;
				
				m_Table = new VScanTable();
                m_Table.Template = new VScanTemplate();

				byte[] c = new byte[TEMPLATE_NAME_SIZE];
				Array.Copy(value, 4, c, 0, TEMPLATE_NAME_SIZE);
				m_Table.Template.Name = Utils.ByteArrayToString(c);

				byte nrofcolumns = value[14];
				for (int i = 0; i < nrofcolumns; i++)
				{
					m_Table.Template.AddColumnProperty((VScanColumnProperties.Number) value[15+i]);
				}
				
				// check if there are any actions
				if (value.Length == 15 + nrofcolumns + 1 /* extra byte for "#actions" */)
				{
					nrofactions = value[15 + nrofcolumns];
				}
				else
				{
					nrofactions = 0;
				}
				
				// if no actions, then globals can be set now
				if (nrofactions == 0)
					SetGlobals();
				
				nrofactionsreceived = 0;
				
				// if more than 0 actions, then continue with templates
				// otherwise next messages will be template data
				m_ExpectingMessageNr = 1;
				m_ExpectingFirstPartTemplateMsg = true;
				m_ReceivingDataSection = DataTransferSection.Templates;
			}
			
			SetMessageHandled();
			return null;
		}

		private void SetGlobals()
		{
			// A template column takes all 248 bytes after the id. Example: columnsize 100 gives 2
			// columns per message; columnsize 300 gives 0 per message and 2 messages per column.
			int available = MSG_SIZE - 2;
			columnsize = m_Table.Template.GetColumnSize();
			nrofcolumnspermessage = (byte)(available / columnsize);
			if (nrofcolumnspermessage == 0)
			{
				nrofmessagespercolumn = (byte)(columnsize / available);
				
				if (columnsize % available > 0)
					nrofmessagespercolumn++;
			}
		}

		/// <summary>
		/// Each action is a 10-byte name, a column count, then that many column numbers. Parsing
		/// stops at the first entry that does not fit in the rest of the message.
		/// </summary>
		private void HandleActionMessage(byte[] msg)
		{
			int index = 4;
			
			if (msg.Length <= 4)
				return;
			
			while (index < msg.Length)
			{
				if (msg.Length - index < ACTION_NAME_SIZE + 1)
					break;
				if (msg.Length - index - ACTION_NAME_SIZE - 1 < msg[index + ACTION_NAME_SIZE])
					break;

				byte[] name = new byte[ACTION_NAME_SIZE];
				Array.Copy(msg, index, name, 0, ACTION_NAME_SIZE);
				int actionnr = m_Table.Template.AddAction(Utils.ByteArrayToString(name));
				index += ACTION_NAME_SIZE;
				
				byte nrofcolumns = msg[index++];
				for (int i = 0; i < nrofcolumns; i++)
				{
					VScanColumnProperties.Number c = (VScanColumnProperties.Number)msg[index++];
					m_Table.Template.AddColumnProperty(actionnr, c);
				}
				
				nrofactionsreceived++;
			}
			if (nrofactionsreceived == nrofactions)
				SetGlobals();
		}
		
		private void HandleTemplateMessage(byte[] msg)
		{
			int index = 4;
			
			if (msg.Length <= 4)
				return;
			
			int datalen = msg.Length - 4;
			
			if (nrofcolumnspermessage == 0)	// column size larger than one message
			{
				if (m_ExpectingFirstPartTemplateMsg)
				{
					col = new byte[columnsize];
					m_ExpectingFirstPartTemplateMsg = false;
					msgcolnr = 0;
					dataindex = 0;
				}

				// Drops a chunk that would overflow the column buffer being assembled.
				if (col == null || datalen > col.Length - dataindex)
					return;
								
				Array.Copy(msg, index, col, dataindex, datalen);
				dataindex += datalen;
				msgcolnr++;
								
				// The column is added only after exactly nrofmessagespercolumn chunks have
				// arrived.
				if (msgcolnr == nrofmessagespercolumn)
				{
					m_Table.Template.AddColumn(col);
					m_ExpectingFirstPartTemplateMsg = true;
				}
			}
			else
			{
				// A partial column at the end of a message is ignored.
				for (int i = 0; i < nrofcolumnspermessage && msg.Length - index >= columnsize; i++)
				{
					byte[] col = new byte[columnsize];
					Array.Copy(msg, index, col, 0, columnsize);
					m_Table.Template.AddColumn(col);
					index += columnsize;
				}
			}
		}
		
		/// <summary>
		/// Message 0 carries only the 2-byte record count. Each following message holds records
		/// with a 5-byte prefix (index, modification flags, action flags), or pieces of one record
		/// when it does not fit.
		/// </summary>
		private void HandleRecordMessage(byte[] msg)
		{
			int recordsize = m_Table.Template.RecordSize;

			if (msg.Length < 6)
				return;

			ushort messagenr = (ushort)((msg[2] << 8) + msg[3]);
			int index = 4;
			
			// record info
			if (messagenr == 0)
			{
				nrofrecords = (ushort)(((msg[index] << 8) + msg[index+1]));
				dataindex = 0;

				// temporary record info
				recordindex = default(int?);
				recordmodflags = 0;
				recordactionflags = 0;

				// available data per message = 248, where each record is preceded by
				//					2 bytes = record index, 
				//					1 byte = modification flags, 
				//					2 bytes = action flags
				int available = (MSG_SIZE - 2);

				// make sure we fit into one message
				nrofrecordspermsg = (byte)(available / (recordsize + SIZE_OF_REC_PREFIX));
				// Example: recordsize 300 plus the 5-byte prefix gives 305/248, rounded up to 2
				// messages per record.
				if (nrofrecordspermsg == 0)
				{
					nrofmessagesperrecord = (byte)((recordsize + SIZE_OF_REC_PREFIX) / available);
					
					if ((recordsize + SIZE_OF_REC_PREFIX) % available > 0)
						nrofmessagesperrecord++;
				}
                
				if (OnGetRecords != null)
					OnGetRecords(this, nrofrecords + 1, m_Table.Count, m_Table);

				return;
			}

			int datalen = msg.Length - 4;
			
			if (nrofrecordspermsg == 0)	// record size larger than one message
			{
				// Relies on m_ExpectingMessageNr starting at 1 for record data, so the first
				// message of each record is the one where the count modulo messages-per-record
				// equals 1. With exactly one message per record that test never matches.
				if (m_ExpectingMessageNr % nrofmessagesperrecord == 1)
				{
					if (msg.Length - index < SIZE_OF_REC_PREFIX)
						return;

					// assume new record here
					recorddata = new byte[recordsize];
					dataindex = 0;

					recordindex = (ushort)((msg[index] << 8) + msg[index+1]);
					index += 2;
					
					recordmodflags = msg[index++];

					recordactionflags = (short)((msg[index] << 8) + msg[index+1]);
					index += 2;
				}

				if (recorddata == null || msg.Length - index > recorddata.Length - dataindex)
					return;
								
				// Copies everything after the prefix or header, so a continuation message must
				// carry no padding.
				Array.Copy(msg, index, recorddata, dataindex, msg.Length - index);
				dataindex += msg.Length - index;
								
				if (m_ExpectingMessageNr % nrofmessagesperrecord == 0)
				{
					VScanRecord record = new VScanRecord();
					record.RecordData = recorddata;

					if (recordindex != null)
					{
						record.ModFlags = recordmodflags;
						record.ActionFlags = recordactionflags;
						m_Table.AddRecord((int)recordindex, record);
					}
					else
					{
						m_Table.AddRecord(record);
					}
									
					if (OnGetRecords != null)
						    OnGetRecords(this, nrofrecords + 1, m_Table.Count, m_Table);
				}
			}
			else
			{
				for (int i = 0; i < nrofrecordspermsg && msg.Length - index >= SIZE_OF_REC_PREFIX + recordsize; i++)
				{
					recordindex = (ushort)((msg[index] << 8) + msg[index+1]);
					index += 2;
				
					recordmodflags = msg[index++];
						
					recordactionflags = (short)((msg[index] << 8) + msg[index+1]);
					index += 2;
						
					recorddata = new byte[recordsize];
					Array.Copy(msg, index, recorddata, 0, recordsize);

					index += recordsize;
						
					VScanRecord record = new VScanRecord();
					record.RecordData = recorddata;
					record.ModFlags = recordmodflags;
					record.ActionFlags = recordactionflags;

					m_Table.AddRecord(recordindex.Value, record);

					if (OnGetRecords != null)
						OnGetRecords(this, nrofrecords + 1, m_Table.Count, m_Table);
				}
			}
		}

		private void HandleModificationMessage(byte[] msg)
		{
			if (msg.Length < 6)
				return;

			ushort messagenr = (ushort)((msg[2] << 8) + msg[3]);
			int index = 4;
			
			int datalen;
			
			// record info
			if (messagenr == 0)
			{
				nrofmoditems = (ushort)(((msg[index] << 8) + msg[index+1]));
				return;
			}

			datalen = msg.Length - 4;
			// Each item takes 4 bytes: modification flags, a reserved byte, and a 2-byte
			// big-endian record index. Leftover bytes are ignored.
			for (int i = 0; i < datalen / SIZE_OF_MOD_ITEM_INFO; i++)
			{
				byte recordmodflags = msg[index++];
				
				// reserved
				index++;
	
				int recordindex = (ushort)((msg[index] << 8) + msg[index+1]);
				index += 2;
	
				m_Table.AddModItem(recordindex, recordmodflags);
			}
		}

		protected override void OnEventMessageReceived(byte[] msg)
		{
			if (msg == null || msg.Length < 4)
				return;

			// Only the low 6 bits select the property; the upper two bits are masked off.
			byte msgtype = (byte)(msg[1] & 0x3F); 
			if ( !(msgtype == PROP_ALLRECORDS || msgtype == PROP_CHANGEDRECORDS || msgtype == PROP_TEMPLATES) )
				return;

			ushort messagenr = (ushort)((msg[2] << 8) + msg[3]);

			switch (m_ReceivingDataSection)
			{
			case DataTransferSection.Templates:
				if (messagenr == END_OF_TEMPLATE_DATA)
				{
					// A templates download ends with its template section.
					if (msgtype == PROP_TEMPLATES)
					{
						if (OnGetTemplates != null)
							OnGetTemplates(this, 1, 1, m_Table.Template);
						EndMultiMessageListener();
						return;
					}
					// set "state" indicating that we are ready to receive generic data
					m_ReceivingDataSection = DataTransferSection.Records;
					m_ExpectingMessageNr = 0;
					return;
				}
				else if (messagenr == 0)
				{
					// Repeated template header messages are ignored.
					return;
				}
				else if (messagenr == m_ExpectingMessageNr)
				{
					if (nrofactionsreceived < nrofactions)
						HandleActionMessage(msg);
					else
						HandleTemplateMessage(msg);
					m_ExpectingMessageNr++;
					return;
				}
				else
				{
					// we're probably left in an unknown state. Need to receive all templates again.
					EndMultiMessageListener();
					return;
				}

			case DataTransferSection.Records:
				if (messagenr == END_OF_RECORD_DATA)
				{
					// set "state" indicating that we are ready to receive modification data
					m_ReceivingDataSection = DataTransferSection.Modifications;
					m_ExpectingMessageNr = 0;
					return;
				}
				else if (messagenr == m_ExpectingMessageNr)
				{
					HandleRecordMessage(msg);
					m_ExpectingMessageNr++;
					return;
				}
				else
				{
					// we're probably left in an unknown state. Need to receive all records again.
					EndMultiMessageListener();
					return;
				}
				
			case DataTransferSection.Modifications:
				if (messagenr == END_OF_MODIFICATION_DATA)
				{
					// This final progress call passes equal counts to signal that the transfer is
					// complete.
					if (OnGetRecords != null)
						OnGetRecords(this, m_Table.Count, m_Table.Count, m_Table);
					EndMultiMessageListener();
					return;
				}
				else if (messagenr == m_ExpectingMessageNr)
				{
					HandleModificationMessage(msg);
					m_ExpectingMessageNr++;
					return;
				}
				else
				{
					// we're probably left in an unknown state. Need to receive all records again.
					EndMultiMessageListener();
					return;
				}
			}
		}

	}
}
