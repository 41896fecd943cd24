/*
 * Unity component whose OnGUI hands every GUI pass to MicroView.Draw.
 */
using UnityEngine;

namespace Micro {
  sealed class MicroGUI : MonoBehaviour { void OnGUI() { MicroView.Draw(); } }
}
