/*
 * Holds one battery status snapshot that SetValues decodes from a 28-byte device buffer, and
 * prints it as a tab-separated row whose columns follow Header. The charge current is converted
 * from a raw count to milliamps during decoding. voltdrop is decoded but not printed.
 */
using System;
[assembly: CLSCompliant(false)]

namespace VScanComm.GallatecObjects
{
  public class BatteryObjectType
  {
    public short     batt_ubatt;
		public short     batt_uin;
		public byte      batt_state;
		public short     icount;
		public short     temp_batt;
		public short     temp_vscan;
    public short	   current_used;
		public short	   auto_discharge;
		public byte      percentage;
		public float	   voltage;
		public float     voltdrop;
    public ChargeState status;
    public short      icharge;

    /// <summary>
    /// Expects at least 28 bytes in little-endian order as BitConverter reads it on this platform;
    /// a shorter buffer throws.
    /// </summary>
    public void SetValues(byte[] value)
    {
      int index = 0;

		  batt_ubatt   = BitConverter.ToInt16(value,index);
		  index+=2;
		  batt_uin     = BitConverter.ToInt16(value,index);
		  index+=2;
		  batt_state   = value[index];

		  index++;
		  // percentage sits at offset 5, straight after batt_state, although it is declared later
		  // among the fields.
		  percentage   = value[index];

		  index++;
		  icount        = BitConverter.ToInt16(value,index);
		  index+=2;
		  temp_batt     = BitConverter.ToInt16(value,index);
		  index+=2;
		  temp_vscan    = BitConverter.ToInt16(value,index);
		  index+=2;
      current_used = BitConverter.ToInt16(value,index);
		  index+=2;
      auto_discharge = BitConverter.ToInt16(value,index);
		  index+=2;
		  // The floats sit at offsets 16 and 20 and are read in the same byte order as the shorts.
		  voltage   = BitConverter.ToSingle(value,index);
		  index+=4;
		  voltdrop = BitConverter.ToSingle(value,index);
		  index+=4;

      // The status byte takes two bytes of room, so the charge value starts at offset 26.
      status = (ChargeState)value[index];
		  index +=2;
 
		  icharge = ChargeValueTomA(BitConverter.ToInt16(value,index));
		  index +=2;
    }

    /// <summary>
    /// The scale factor 3.675/1024*2.2/20*5*1000 is about 1.974 mA per count. The cast truncates
    /// toward zero, so 1000 gives 1973 and -10 gives -19.
    /// </summary>
    private short ChargeValueTomA(short chargeValue)
		{
			double dCharge = chargeValue;
			double mAmp;
			mAmp = dCharge * 3.675/1024 * 2.2 /20 * 5 * 1000 ;  
			return (short)mAmp;
		}

    public static String Header()
    {
      // The column order matches ToString: CSt holds batt_state in hex and BSt holds the
      // ChargeState name. Both strings end with a tab.
      return "UBat\tUIn\tBatV\tChmA\tCSt\tTmpB\tTmpV\tICnt\tCused\tAuto\tPerc\tBSt\t";
    }

    public override string ToString()
    {
      string result;

      result = batt_ubatt + "\t" + batt_uin + "\t" + string.Format("{0:0.00}",voltage)  + "\t" + icharge + "\t" ;
      result += String.Format("{0:X2}",batt_state) + "\t" ; 
      result += temp_batt + "\t" + temp_vscan + "\t" + icount + "\t" + current_used + "\t" + auto_discharge + "\t" ;
      result += percentage + "\t" + status + "\t";
      return result;
    }

		/// <summary>
		/// The values 0 to 9, in this order, match the raw status byte. A byte above 9 still casts
		/// and prints as its number.
		/// </summary>
		public enum ChargeState { NOT_CHARGING, FASTCHARGING, FASTCHARGING_PAUSED, TRICKLECHARGING, CHARGEREADY, 
															CRITICAL, DEFECT, UNKNOWN, IDLE, NOBATTERY};
		/// <summary>
		/// The values under ERROR_FLAGS (0x0F) include 3 and 9, which overlap other bits, so they
		/// act as codes rather than single flags. The values under CHARGING_FLAGS are the single
		/// bits 0x10, 0x20, 0x40 and 0x80.
		/// </summary>
		public enum ChargeStateFlags{ERROR_FLAGS=0x0F, TEMPINCREASE_FLAG=1, TEMPMINIMUM_FLAG=2, TEMPMAXIMUM_FLAG=3, 
																	VOLTMAXIMUM_FLAG=4, VOLTDROP_FLAG=8, CHARGETIMEMAX_FLAG=9,
																	CHARGING_FLAGS=0xF0, TRICKLECHARGE_FLAG=0x10, FASTCHARGE_FLAG=0x20, DONOTCHARGE_FLAG=64, STOPCHARGE_FLAG=128};

  }
}
