// Stand-in for the parameter tables of the host's AVC and MPEG-2 video encoders: each parameter
// the program reads or sets, with a default inside the range of the program's control for it,
// and the values and meanings of list parameters. The parameters change nothing in the data,
// which passes the encoders unchanged. See Host.cs.
using System;
using System.Collections.Generic;

namespace QuartzTypeLib
{
	/// <summary>The parameters of the stand-in video encoders.</summary>
	public static class EncoderParams
	{
		/// <summary>The preset parameter of both video encoders; each preset sets the bit rates it governs.</summary>
		public static readonly Guid Preset = new Guid("9771BBE0-2CB6-45E2-A890-98FB7D3132D5");
		/// <summary>The frame rate the encoder reads from its source: the stand-in's nominal rate.</summary>
		public static readonly Guid SourceFrameRate = new Guid("EC5B6D4C-D260-4D7A-9B51-E5CC98AC6E7D");
		/// <summary>Average bit rate.</summary>
		public static readonly Guid AverageBitrate = new Guid("26527CED-6DDF-45C0-9D97-F0D8DC391569");
		/// <summary>Maximum bit rate of the AVC encoder.</summary>
		public static readonly Guid AvcMaxBitrate = new Guid("94F0A9FB-A29B-453d-851D-9618465A5768");
		/// <summary>Maximum bit rate of the MPEG-2 encoder.</summary>
		public static readonly Guid Mpeg2MaxBitrate = new Guid("42C8D919-C9B2-4C4D-A0A3-264148BBE8CD");

		/// <summary>Adds the parameters, given as id, default and, for a list, its meanings.</summary>
		private static void Add(HostFilter f, params object[][] table)
		{
			foreach(object[] p in table)
			{
				string[] meanings = new string[p.Length - 2];
				Array.Copy(p, 2, meanings, 0, meanings.Length);
				f.Params.Add(new Guid((string) p[0]), p[1], meanings);
			}
			f.Params.Add(SourceFrameRate, 10000000.0 / FileSourceFilter.SampleTime);
		}

		/// <summary>A preset's settings: average and maximum bit rate.</summary>
		private static Dictionary<Guid, object> Rates(Guid max, int average, int maximum)
		{
			return new Dictionary<Guid, object> {{AverageBitrate, average}, {max, maximum}};
		}

		/// <summary>The AVC encoder's parameters.</summary>
		public static HostFilter Avc(HostFilter f)
		{
			Add(f,
				new object[] {Preset.ToString(), 0, "Custom", "Low bit rate", "Normal", "High quality"},
				new object[] {"A0821DE9-9E9D-4CDE-9283-F5CF930A8B58", 1, "Baseline", "Main", "High"},
				new object[] {"8E519F58-F8D9-4E35-94F3-FA5DC99A740E", 0, "Auto", "3.0", "3.1", "4.0", "4.1"},
				new object[] {"75D6CDA0-32EA-4bbc-A7CD-26FF36801BE1", 0, "Frame", "Field", "MBAFF"},
				new object[] {"088CACD9-BC8B-4d7d-B125-ED3659E6847D", 2, "Top field first", "Bottom field first", "Auto"},
				new object[] {"1DC5ABB7-E065-4161-8B55-920E48B2FA87", 0, "None", "2:3", "3:2", "Auto"},
				new object[] {"18A0155A-821B-4F48-8743-17785A95CAB4", 1, "Constant quantiser", "Constant bit rate", "Variable bit rate"},
				new object[] {"97e47e0f-19d4-44b6-9d06-e4c0f3f77b49", 1, "SAD", "SATD", "SSD"},
				new object[] {"c6d8546d-d858-4104-b933-7b42849f6c62", 1, "16x16", "8x8", "4x4"},
				new object[] {"d85dfb8e-6fcb-42f6-88f3-613518e6ae54", 1, "Off", "On", "Off at slice edges"},
				new object[] {"dcc1a5d2-e985-4e41-9ddd-b9562e1ea1e7", 1},
				new object[] {"e330bf14-b943-42d7-9422-1f0031b71db3", 1},
				new object[] {"8c50ac28-942c-4454-a746-83dbe7a9395c", 1},
				new object[] {"D0A6450B-BE88-414a-ACA0-28C843589334", false},
				new object[] {"ED88E800-1062-4632-8487-6D0E412801AB", 4},
				new object[] {"900426AB-B427-47bf-A023-FC676FCC329F", 3},
				new object[] {"A5764BB0-5ED7-40d9-AD7C-70166B21CF1F", 1},
				new object[] {"1F1124D0-1516-474c-9C87-3B0FC954A6FA", 1},
				new object[] {"537D1A22-84F8-4687-83B7-C34227A69771", true},
				new object[] {AverageBitrate.ToString(), 4000000},
				new object[] {AvcMaxBitrate.ToString(), 8000000},
				new object[] {"1A8FA378-BE28-4350-A128-E094D0435CA2", 2000000},
				new object[] {"4839d249-2b74-40e8-ab8e-c97ff0cabc47", 67500},
				new object[] {"F254808C-7182-464d-BEC7-59907E71D6FE", 250},
				new object[] {"3BF71658-5ED5-4bbc-99F8-DF051A66D04B", 1},
				new object[] {"B186705E-61CD-4066-B84D-7A8B8D25EF4F", true},
				new object[] {"27FF14E8-3016-447b-8228-14C76CC5F849", 2},
				new object[] {"92C266D0-0A45-4827-BC02-579534F95E6E", true},
				new object[] {"1071DCA3-F32A-4633-8A94-1F731083CFBD", false},
				new object[] {"E9883735-8439-425c-B953-D7493791687D", false},
				new object[] {"3AF09663-0BD2-4103-90F1-191808B1BF1B", 25},
				new object[] {"A9EF6357-2CE6-40c7-BCD7-109879F41B2A", 25},
				new object[] {"cb61f635-5122-4a73-a434-1cdc7e6dcd58", 0},
				new object[] {"6807a6d7-df25-44ab-aa7a-40d6bd507ffd", 0},
				new object[] {"443B9A89-5155-45bd-88E2-578AF90CB839", 0},
				new object[] {"FC7043A0-C70D-42e2-A335-2919CB410FAE", 51},
				new object[] {"4CBA7208-D548-4126-BE14-CFB32ED9C8D6", 23},
				new object[] {"F9B8CAA0-1746-433d-AF98-0F5F89F8ADE5", 25},
				new object[] {"F7E05479-7D3F-43b3-8417-34E3DE3A5C49", 28},
				new object[] {"1f6d5e98-bdda-4a99-8061-5d9ee0f67909", 1},
				new object[] {"c261fb19-efab-4a0a-8df0-8e6c3399504b", 255},
				new object[] {"7820edce-0bd4-40cb-a159-4b9cadf64e93", 0},
				new object[] {"ebca1945-1570-4a54-a0d3-af778f66ea49", 0});
			f.Params.Preset(Preset, new Dictionary<Guid, object>(), Rates(AvcMaxBitrate, 1000000, 2000000),
				Rates(AvcMaxBitrate, 4000000, 8000000), Rates(AvcMaxBitrate, 8000000, 12000000));
			return f;
		}

		/// <summary>The MPEG-2 encoder's parameters.</summary>
		public static HostFilter Mpeg2(HostFilter f)
		{
			Add(f,
				new object[] {Preset.ToString(), 0, "Custom", "Low bit rate", "DVD", "High quality"},
				new object[] {"54DB056C-1A04-4EA2-A59A-19A8DA4B3070", 0, "MPEG-2", "MPEG-1", "DVD", "SVCD"},
				new object[] {"A0821DE9-9E9D-4CDE-9283-F5CF930A8B58", 1, "Simple", "Main", "High"},
				new object[] {"8E519F58-F8D9-4E35-94F3-FA5DC99A740E", 1, "Low", "Main", "High-1440", "High"},
				new object[] {"18A0155A-821B-4F48-8743-17785A95CAB4", 1, "Constant quantiser", "Constant bit rate", "Variable bit rate"},
				new object[] {"75D6CDA0-32EA-4bbc-A7CD-26FF36801BE1", 0, "Frame", "Field"},
				new object[] {"1DC5ABB7-E065-4161-8B55-920E48B2FA87", 0, "None", "2:3", "3:2", "Auto"},
				new object[] {"79B85286-AD96-4C6C-B711-99F38A3F3F8C", 0, "Auto", "23.976", "24", "25", "29.97", "30", "50", "59.94", "60"},
				new object[] {"1F520A4D-A453-4620-9CFE-D74D69787560", 0, "4:2:0", "4:2:2"},
				new object[] {"F50AAAE8-1AA8-4E79-9500-4E336D8DC76B", 1, "1:1", "4:3", "16:9", "2.21:1"},
				new object[] {"8154F760-70A0-4D26-884F-53E5FB6BFDA6", 0, "Linear", "Non-linear"},
				new object[] {"556CCE6C-523E-4674-9C7C-AA7DEDC84680", 0, "Zigzag", "Alternate"},
				new object[] {"9AE57D28-ED40-4FC3-A271-981FCF4AB735", 0, "8 bits", "9 bits", "10 bits", "11 bits"},
				new object[] {"6F2ADC1E-A357-48D4-B3F5-6A86B44B16B2", 0, "MPEG-1 table", "Alternate table"},
				new object[] {"AE9B4FE3-DB70-47C0-88AD-61C697577698", 1, "Interlaced", "Progressive"},
				new object[] {"088CACD9-BC8B-4d7d-B125-ED3659E6847D", 0, "Top field first", "Bottom field first"},
				new object[] {"8CF6985C-13B6-433D-A457-CCAFD6BC62E6", 1, "Once", "Every GOP"},
				new object[] {AverageBitrate.ToString(), 4000000},
				new object[] {Mpeg2MaxBitrate.ToString(), 8000000},
				new object[] {"D9BC716F-8B2D-4825-BF8A-D4FD14800696", 1000000},
				new object[] {"1A8FA378-BE28-4350-A128-E094D0435CA2", 112},
				new object[] {"F8B22129-B170-4BFD-A96F-623261625019", 15},
				new object[] {"3AD07780-1B33-434D-A34B-2123B318C32A", 2},
				new object[] {"B045FB9F-0570-4D5A-A42B-0FF4429AFC7B", false},
				new object[] {"B186705E-61CD-4066-B84D-7A8B8D25EF4F", true},
				new object[] {"92C266D0-0A45-4827-BC02-579534F95E6E", true},
				new object[] {"4CBA7208-D548-4126-BE14-CFB32ED9C8D6", 2},
				new object[] {"F9B8CAA0-1746-433d-AF98-0F5F89F8ADE5", 4},
				new object[] {"F7E05479-7D3F-43b3-8417-34E3DE3A5C49", 6},
				new object[] {"E554F7D4-D4D6-4FCA-98BE-FDAFAE1F3A49", false},
				new object[] {"F25B5F44-A188-480F-8A7C-80809A9353E2", 2});
			f.Params.Preset(Preset, new Dictionary<Guid, object>(), Rates(Mpeg2MaxBitrate, 2000000, 4000000),
				Rates(Mpeg2MaxBitrate, 6000000, 9800000), Rates(Mpeg2MaxBitrate, 12000000, 15000000));
			return f;
		}
	}
}
