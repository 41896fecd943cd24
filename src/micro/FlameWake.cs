/*
 * Leaves short-lived fire patches. Leave creates a bare object that lasts one second, and every
 * half second its FixedUpdate hits nearby targets within 2 units with ignite damage. A static
 * count caps live patches at 128.
 */
using RoR2;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro {
    internal sealed class FlameWake : MonoBehaviour {
        private CharacterBody owner; private float damage, until, next;
        private static int count;
        internal static void Leave(CharacterBody owner, Vector3 point, float damage) {
            if (count >= 128) return;
            FlameWake wake = new GameObject("Cursor fire") { transform = { position = point } }.AddComponent<FlameWake>();
            wake.owner = owner; wake.damage = damage; wake.until = Time.fixedTime + 1f; count++;
        }
        private void FixedUpdate() {
            if (!owner || !owner.healthComponent.alive || Time.fixedTime >= until) { Destroy(gameObject); return; }
            // next starts at 0, so the first tick lands on the first physics step; a disabled
            // inventory pauses ticks but not the one-second lifetime.
            if (Time.fixedTime < next || owner.inventory.inventoryDisabled) return; next = Time.fixedTime + .5f;
            foreach (HealthComponent target in CursorCombat.Nearby(owner, transform.position, 2f)) {
                DamageInfo info = CursorCombat.Info(owner, target, damage, 0f);
                info.damageType = DamageType.IgniteOnHit;
                CursorCombat.Deal(target, info);
            }
        }
        /// <summary>
        /// Each destroyed patch frees one slot, with Max keeping the count from going below zero.
        /// </summary>
        private void OnDestroy() { count = Mathf.Max(0, count - 1); }
    }
}
