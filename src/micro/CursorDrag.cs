/*
 * Pulls a target toward its owner's core for about one second by applying damage force on each
 * physics step. Apply reuses or adds one component per target, resets its owner, strength and
 * one-second deadline, and makes an immediate pull. FixedUpdate then keeps pulling only while both
 * sides are alive and the owner's inventory is enabled, and removes the component once any of
 * these checks fails.
 */
using RoR2;
using UnityEngine;

namespace Micro {
    internal sealed class CursorDrag : MonoBehaviour {
        private CharacterBody owner; private HealthComponent target; private float until, strength = 1f;
        internal static void Apply(CharacterBody owner, HealthComponent target, float strength=1f) {
            CursorDrag drag = target.GetComponent<CursorDrag>() ?? target.gameObject.AddComponent<CursorDrag>();
            drag.strength = strength;
            drag.owner = owner; drag.target = target; drag.until = Time.fixedTime + 1f; drag.Pull(true);
        }
        private void FixedUpdate() {
            if (!owner || !target || !owner.healthComponent.alive || !target.alive || Time.fixedTime >= until
                || owner.inventory.inventoryDisabled) { Destroy(this); return; }
            Pull(false);
        }
        private void Pull(bool apply) {
            Vector3 delta = owner.corePosition - target.body.corePosition; float distance = delta.magnitude;
            // Under a millimetre apart the pull direction is undefined, so nothing is applied.
            if (distance < .001f) return; Vector3 direction = delta / distance;
            CharacterBody body = target.body; CharacterMotor motor = body.characterMotor; Rigidbody rigidbody = body.rigidbody;
            Vector3 velocity = motor ? motor.velocity : rigidbody ? rigidbody.velocity : Vector3.zero;
            // Mass is at least 1 and falls back to 100 when the body has neither a motor nor a
            // rigidbody.
            float mass = Mathf.Max(1f, motor ? motor.mass : rigidbody ? rigidbody.mass : 100f);
            float alignedVelocity = Vector3.Dot(velocity, direction);
            // The force is the gap between the wanted approach speed and the current speed along
            // the pull, times mass; e.g. at distance 7.5 the approach speed is min(12, 6*2)=12, so
            // aligned velocity 4 and mass 100 give 800.
            float force = (CursorRules.DragApproachSpeed(distance) * strength - alignedVelocity) * mass;
            // A positive (speeding-up) force is applied only on the first call from Apply, capped
            // by DragForce; on later steps only negative force reaches TakeDamageForce, braking a
            // target that moves in faster than the approach speed.
            if (force >= 0f) { if (!apply) return; force = Mathf.Min(force, CursorRules.DragForce(distance) * strength); }
            target.TakeDamageForce(direction * force, true, true);
        }
    }
}
