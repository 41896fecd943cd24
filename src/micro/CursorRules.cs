/*
 * Pure numeric rules for cursor weapons: constants, distance falloffs, per-index coefficients and
 * click timing. Nothing here holds state; each result depends only on its arguments.
 */
using UnityEngine;

namespace Micro {
    public static class CursorRules {
        public const float IBeamRange = 1000000f, RefreshHealing = .01f, RefreshChance = 75f,
            LightningRange = 50f, BusyDelay = 2f, DoubleStackChance = 10f, SuspensionDuration = .5f,
            GalaxyRadius = 36f, GalaxyFullPullRadius = 24f, SkullScrollRange = 18f,
            SkullScrollMoveSpeed = 12f, TorsoLowering = .5f, AirbrushRange = 10f;

        /// <summary>
        /// Full pull inside 24 units, none beyond 36, linear between; e.g. 30 gives (36-30)/12 =
        /// .5.
        /// </summary>
        public static float GalaxyPullScale(float distance) =>
            Mathf.Max(0f, Mathf.Min(1f, (GalaxyRadius - distance) / (GalaxyRadius - GalaxyFullPullRadius)));

        public static float DragForce(float distance) {
            // Zero up to 1.5 units, rising linearly to 1200 at 12; e.g. 6.75 gives 600.
            return 1200f * Mathf.Max(0f, Mathf.Min(1f, (distance - 1.5f) / 10.5f));
        }

        public static float DragApproachSpeed(float distance) {
            // Two units per second per unit beyond 1.5, capped at 12; e.g. distance 4.5 gives 6.
            return Mathf.Min(SkullScrollMoveSpeed, Mathf.Max(0f, distance - 1.5f) * 2f);
        }

        /// <summary>
        /// Indices not listed fall through to .35.
        /// </summary>
        public static float DamageCoefficient(int index) => index == 12 ? .4f : index == 11 ? .05f
            : index == 6 ? .2f : index == 5 ? .4f
            : index == 0 ? .5f : index == 8 ? 1f
            : index == 4 ? .7f : .35f;

        public static float ProcCoefficient(int index, float native) => index == 12 ? native * .5f : index == 11 ? .5f : native;

        public static float RateMultiplier(int index) => index == 12 ? 4f : 1f;

        public static int LightningExtraChance(int completedBounces) => Mathf.Max(0, 20 - 5 * completedBounces);
        public static float RocketSpeed(float roll) => 100f + 100f * Mathf.Max(0f, Mathf.Min(1f, roll));
        public static float HomingRate(int index) => index == 8 ? 0f : 3f;
        /// <summary>
        /// Attack speed is floored at .01, so the interval never exceeds 100 seconds.
        /// </summary>
        public static float ClickInterval(float attackSpeed) => 1f / Mathf.Max(RefreshHealing, attackSpeed);
        public static int ShotPeriod(int index) => index == 8 ? 4 : index == 4 ? 2 : 1;
        public static bool ClickDue(float now, float next) => now >= next;
        public static bool BusyReady(float now, float lastStack) => now >= lastStack + BusyDelay;

        public static int AdvanceClicks(ref float progress, float delta, float attackSpeed) {
            // The fractional remainder carries over; e.g. progress .7 plus delta .5 at speed 1.2
            // reaches 1.3, returns 1 click and leaves .3. Negative deltas add nothing.
            progress += Mathf.Max(0f, delta) * Mathf.Max(RefreshHealing, attackSpeed);
            int clicks = Mathf.FloorToInt(progress);
            progress -= clicks;
            return clicks;
        }
    }
}
