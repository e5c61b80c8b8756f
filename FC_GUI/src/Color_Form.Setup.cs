using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;

public partial class Color_Form
{
    public String s_UserFolder;
    public int i_Scheme;        // 1 primary, 2 secondary, 3 custom
    public Color c_Custom;

    /// <summary>
    /// iS_Init 1 runs Init; i_DefScheme is the scheme used until one is kept in the user folder.
    /// A scheme or custom colour chosen here is written to FuelCalc.ini at once.
    /// </summary>
    public Color_Form(int iS_Init, int i_DefScheme, String s_Folder) : this()
    {
        if (iS_Init == 1) Init();
        i_Scheme = i_DefScheme;
        s_UserFolder = s_Folder;
        rb_Primary.Click += (s, e) => MyColor_Save(1);
        rb_Second.Click += (s, e) => MyColor_Save(2);
        bt_BackgroundColor.Click += (s, e) => MyColor_Save(3);
    }

    /// <summary>
    /// Applies scheme i_Set, or with 0 the kept one (i_Scheme, c_Custom as Form1 restored them).
    /// </summary>
    public int MyColor_Setup(int i_Set)
    {
        int i = i_Set > 0 ? i_Set : i_Scheme;
        if (i == 2)
            Set_SecondaryColor();
        else if (i == 3)
        {
            Set_FormColors(c_Custom.R, c_Custom.G, c_Custom.B, c_Custom.R + 50, c_Custom.G + 50, c_Custom.B + 50);
            rb_Third.Checked = true;
        }
        else
            Set_PrimaryColor();
        i_Scheme = i == 2 || i == 3 ? i : 1;
        return 1;
    }

    /// <summary>
    /// Keeps the scheme and the current colour as Color and ColorARGB lines of FuelCalc.ini.
    /// </summary>
    public int MyColor_Save(int i)
    {
        i_Scheme = i;
        c_Custom = Color.FromArgb(255, iR, iG, iB);
        String s_Ini = s_UserFolder + "\\" + "FuelCalc.ini";
        List<String> l = new List<String>();
        if (File.Exists(s_Ini))
            foreach (String s in File.ReadAllLines(s_Ini))
                if (!s.StartsWith("Color"))
                    l.Add(s);
        l.Add("Color=" + i);
        l.Add("ColorARGB=" + c_Custom.ToArgb());
        File.WriteAllLines(s_Ini, l.ToArray());
        return 1;
    }
}
