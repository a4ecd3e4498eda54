/*
 * Keeps the 25 most recent timestamped messages and shows them on a Windows Forms label, oldest
 * first, one per line.
 */
using System;
using System.Windows.Forms;

namespace ScreenLog {
  public class clsScreenLog {
    const int m_MaxRows = 25;
    string[] m_Msgs = new string[m_MaxRows];

    public clsScreenLog() {
      for (int i = 0; i < m_MaxRows; i++) {
        m_Msgs[i] = "";
      }
    }

    public void PostMessageToForm(string Msg, System.Windows.Forms.Label lbl) {
      int I;
      string Message = "";

      // Each entry shifts up one slot, dropping the oldest, while the label text is built; the new
      // message fills the freed last slot.
      for (I = 0; I < m_MaxRows - 1; I++) {
        m_Msgs[I] = m_Msgs[I + 1];
        Message = Message + m_Msgs[I] + "\n";
      }

      DateTime Now = System.DateTime.Now;
      m_Msgs[m_MaxRows - 1] = Now.ToString() + ": " + Msg;
      Message += m_Msgs[m_MaxRows - 1];
      lbl.Text = Message;
    }
  }
}
