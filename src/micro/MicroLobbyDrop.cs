using UnityEngine;

namespace Micro {
    /// <summary>Parachutes a lobby display into the room after the network assigns it to a player.</summary>
    [DefaultExecutionOrder(2000)]
    public sealed class MicroLobbyDrop : MonoBehaviour {
        private float started;
        private Vector3 rest;

        /// <summary>
        /// The rest position is captured once, so every drop lands at the original local position.
        /// </summary>
        private void Awake() { rest = transform.localPosition; }
        /// <summary>
        /// Each enable restarts the drop from the top.
        /// </summary>
        private void OnEnable() { started = Time.unscaledTime; }

        /// <summary>Moves only the display node; mannequin clothing and weapons remain untouched.</summary>
        private void LateUpdate() {
            float height = MicroRules.LobbyDropHeight(Time.unscaledTime - started);
            // Negative heights clamp to the rest position, so the display never sinks below it.
            transform.localPosition = rest + Vector3.up * Mathf.Max(0f, height);
        }
    }
}
